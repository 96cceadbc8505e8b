' The stand-in report viewer that the page's Preview opens.
Public Class PrintViewerTests
    Private Shared Function Report(page As SsiPage, ptNo As String) As String
        ' Uses the page's own session. DoCode D1 and IP1 match the values SsiPage opens with.
        Return page.GetString("/Emr/PrintViewer.aspx?PageName=SSI&Pt_NO=" & ptNo & "&DoCode=D1&IP_NO=IP1")
    End Function

    <Fact>
    Public Sub Viewer_ShowsTheSavedRecordOfThatPatientOnly()
        Dim page = SsiPage.Saved()
        Dim saved = Report(page, page.PtNo)
        Assert.Contains("Appendicectomy", saved)
        Assert.Contains("05/03/2026 09:30:00", saved)
        ' The onset posted as 06:15:00 PM appears here in 24-hour form.
        Assert.Contains("08/03/2026 18:15:00", saved)
        ' A fresh, unsaved patient must show neither the procedure nor the "Redo of" text that
        ' FillForm writes with the patient number.
        Dim other = Report(page, New SsiPage().PtNo)
        Assert.DoesNotContain("Appendicectomy", other)
        Assert.DoesNotContain("Redo of", other)
    End Sub

    <Fact>
    Public Sub Preview_OpensTheViewerWithTheRecord()
        Dim page = SsiPage.Saved()
        Using b As New Browser(page)
            b.Find("#btnPrint").Click()
            ' Preview opens a second window, which the next line switches to.
            b.WaitUntil(Function() b.Driver.WindowHandles.Count = 2)
            b.Driver.SwitchTo().Window(b.Driver.WindowHandles(1))
            b.WaitUntil(Function() b.Driver.PageSource.Contains("Appendicectomy"))
            ' "Redo of" plus the patient number ties the report to this patient's record.
            Assert.Contains("Redo of " & page.PtNo, b.Driver.PageSource)
        End Using
    End Sub
End Class
