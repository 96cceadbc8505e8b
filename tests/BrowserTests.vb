Imports OpenQA.Selenium

' The client jobs of the SSI page in headless Chromium.
Public Class BrowserTests
    <Fact>
    Public Sub Open_RunsWithoutScriptErrors()
        Using b As New Browser(New SsiPage())
            ' Retries until #txtProDate exists with a class attribute before the console log is
            ' read.
            b.WaitUntil(Function() b.Find("#txtProDate").GetAttribute("class") IsNot Nothing)
            ' Only severe console entries count. Failed resource loads are left out, so a missing
            ' image or style does not fail the test.
            Dim errors = b.Driver.Manage().Logs.GetLog(LogType.Browser).Where(Function(l) l.Level = LogLevel.Severe AndAlso
                                                                               Not l.Message.Contains("Failed to load resource"))
            ' Selecting the messages makes a failure print the error texts.
            Assert.Empty(errors.Select(Function(l) l.Message))
            ' On open the form tab shows and the Close button of the previous-records view is
            ' hidden.
            Assert.True(b.Find("#tabOne > .GridDetails").Displayed)
            Assert.False(b.Find("#btClose").Displayed)
        End Using
    End Sub

    <Fact>
    Public Sub PickTeam_TickedNamesStandInTheBoxes()
        Using b As New Browser(New SsiPage())
            b.Find("#btnSurDocView").Click()
            Dim surgeons = b.Driver.FindElements(By.CssSelector(".clsChkDoctor"))
            surgeons(0).Click()
            surgeons(1).Click()
            ' Two ticks in order give names and codes joined with ", " in the same order.
            Assert.Equal("Dr. Anil Kumar, Dr. Beena Thomas", b.Value("txtSurDoc"))
            Assert.Equal("D1, D2", b.Value("hdnDocodes"))
            ' Unticking the first surgeon removes only its entry from both the box and the hidden
            ' codes.
            surgeons(0).Click()
            Assert.Equal("Dr. Beena Thomas", b.Value("txtSurDoc"))
            Assert.Equal("D2", b.Value("hdnDocodes"))
            b.Find("#divSurgeryDoc .clsClose").Click()
            Assert.False(b.Find("#divSurgeryDoc").Displayed)
            b.Find("#btnSurNurseView").Click()
            b.Find(".clsChkNurse").Click()
            b.Find("#DivSurgeryNurse .clsClose").Click()
            ' The nurse's name is read after that panel is closed.
            Assert.Equal("Br. Harish", b.Value("txtSurNurse"))
            b.Find("#btnAnaestView").Click()
            b.Find(".clsChkAnaest").Click()
            Assert.Equal("Dr. Anil Kumar", b.Value("txtAnaesthetist"))
            ' Anaesthetists are drawn from the doctor codes, so D1 appears here too.
            Assert.Equal("D1", b.Value("hdnAnaestcodes"))
        End Using
    End Sub

    <Fact>
    Public Sub ChooseProcedure_FillsNameAndCode()
        Using b As New Browser(New SsiPage())
            b.ChooseProcedure("chole")
            ' A fixed pause lets the chosen row fill the fields and hide the grid before they are
            ' read.
            Threading.Thread.Sleep(2000)
            Assert.Equal("Laparoscopic Cholecystectomy", b.Value("txtProcedure"))
            ' "chole" picks the surgery coded S2 in the site's data.
            Assert.Equal("S2", b.Value("hidSurNo"))
            Assert.False(b.Find("#divLookupGrid").Displayed)
        End Using
    End Sub

    <Fact>
    Public Sub Save_WithPickedDates_KeepsThePickedHour()
        Using b As New Browser(New SsiPage())
            b.ChooseProcedure("append")
            b.PickDate("txtProDate", 10, 18)
            Dim picked = b.Value("txtProDate")
            ' Hour 18 shows as 06:00 PM with day 10 first; month and year are whatever month the
            ' picker showed.
            Assert.Matches("^10/\d\d/\d{4} 06:00:\d\d PM$", picked)
            ' With onset still empty the save is refused with this warning, and the form stays
            ' filled for the next step.
            Assert.Equal("Enter date of onset of symptoms", b.Save())
            b.PickDate("txtOnset", 11, 9)
            Assert.Matches("^11/\d\d/\d{4} 09:00:\d\d AM$", b.Value("txtOnset"))
            Assert.Equal("Data Saved", b.Save())
            b.Find("#btnView").Click()
            b.WaitUntil(Function() b.Find("#tblItemgrid").Displayed)
            b.Find("#tblItemgrid input[type=image]").Click()
            ' Opens the saved record again and waits until its procedure date is back.
            b.WaitUntil(Function() b.Value("txtProDate") = picked)
            b.Find("#txtProDate").Click()
            b.Find("body").Click()
            ' Opening the picker and leaving it must not change the stored hour.
            Assert.Equal(picked, b.Value("txtProDate"))
        End Using
    End Sub

    <Fact>
    Public Sub ViewPrevious_OpensARecordAndCloses()
        Dim page = SsiPage.Saved()
        Using b As New Browser(page)
            b.Find("#btnView").Click()
            ' FindElements with Any does not throw while the grid is still absent.
            b.WaitUntil(Function() b.Driver.FindElements(By.Id("tblItemgrid")).Any(Function(e) e.Displayed))
            ' Viewing previous records hides the form and shows Close.
            Assert.False(b.Find("#tabOne > .GridDetails").Displayed)
            Assert.True(b.Find("#btClose").Displayed)
            b.Find("#tblItemgrid input[type=image]").Click()
            b.WaitUntil(Function() b.Value("txtProcedure") = "Appendicectomy")
            Assert.True(b.Find("#tabOne > .GridDetails").Displayed)
            ' The stored date comes back in the format that FillForm posted.
            Assert.Equal("05/03/2026 09:30:00 AM", b.Value("txtProDate"))
            b.Find("#btnView").Click()
            b.WaitUntil(Function() b.Find("#btClose").Displayed)
            ' Close brings the form back empty and hides itself again.
            b.Find("#btClose").Click()
            b.WaitUntil(Function() b.Find("#tabOne > .GridDetails").Displayed)
            Assert.Equal("", b.Value("txtProcedure"))
            Assert.False(b.Find("#btClose").Displayed)
        End Using
    End Sub

    <Fact>
    Public Sub ViewPrevious_PagesTheListTenRowsAPage()
        Dim page = SsiPage.Saved()
        ' Ten more saves for the same patient make eleven records.
        For i = 2 To 11
            SsiPage.Saved(page.PtNo)
        Next
        Using b As New Browser(page)
            b.Find("#btnView").Click()
            ' Two pager links mean the eleven rows span two pages.
            b.WaitUntil(Function() b.Driver.FindElements(By.CssSelector("#divPager a")).Count = 2)
            Assert.Equal(10, b.Driver.FindElements(By.CssSelector("#tblItemgrid tr")).Where(Function(r) r.Displayed).Count())
            b.Driver.FindElements(By.CssSelector("#divPager a"))(1).Click()
            ' The second page holds only the eleventh row, whose first cell reads 11.
            Assert.Equal({"11"}, b.Driver.FindElements(By.CssSelector("#tblItemgrid tr")).Where(Function(r) r.Displayed).Select(Function(r) r.FindElement(By.TagName("td")).Text))
        End Using
    End Sub
End Class
