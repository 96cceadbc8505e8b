' The server jobs of the SSI page through its postbacks, as a browser without JavaScript posts them.
Public Class FormTests
    ''' <summary>
    ''' The script the server writes into the page after a good save; tests look for it in the
    ''' returned HTML.
    ''' </summary>
    Private Const Saved As String = "ShowError('Info','Data Saved');"

    Private Shared Function SavedPage() As SsiPage
        Dim page = SsiPage.Saved()
        ' Stops the test early if the setup save failed.
        Assert.Contains(Saved, page.Html)
        Return page
    End Function

    Private Shared Sub ViewPrevious(page As SsiPage)
        ' Posted as a click on btnView with an empty event target.
        page.PostBack("", "btnView")
    End Sub

    Private Shared Sub OpenFirstRecord(page As SsiPage)
        ' Takes the image button of the first previous-records row by its generated name.
        Dim button = Regex.Match(page.Html, "name=""(RptItemDetails\$\w+\$imgView)""").Groups(1).Value
        ' An image button click posts name.x and name.y, not the bare name.
        page.PostBack("", button & ".x", button & ".y")
    End Sub

    <Fact>
    Public Sub Open_ListsTheTeamsOfTheSignedInHospital()
        Dim page As New SsiPage()
        ' Codes are sorted because row order is not what is checked.
        Assert.Equal({"D1", "D2", "D3"}, page.Values("rptSurDoctor$", "hdnDocode").OrderBy(Function(c) c))
        Assert.Contains("Dr. Anil Kumar", page.Html)
        Assert.Equal({"1", "2", "3"}, page.Values("rptSurNurse$", "hdnNursecode").OrderBy(Function(c) c))
        Assert.Equal({"D1", "D2", "D3", "D4", "D5"}, page.Values("rptrAnesthetists$", "hdnAnaestDocode").OrderBy(Function(c) c))
        Assert.Equal("", page.Fields("txtProcedure"))
    End Sub

    <Theory>
    <InlineData("txtProcedure", "Enter surgical procedure")>
    <InlineData("txtProDate", "Enter date of procedure")>
    <InlineData("txtOnset", "Enter date of onset of symptoms")>
    Public Sub Save_WithoutARequiredField_WarnsAndSavesNothing(field As String, warning As String)
        Dim page As New SsiPage()
        page.FillForm()
        ' Blanks one required field of an otherwise full form; the theory runs once per field.
        page.Fields(field) = ""
        page.PostBack("btnSave")
        Assert.Contains("ShowError('Warning','" & warning & "');", page.Html)
        Assert.DoesNotContain(Saved, page.Html)
        ViewPrevious(page)
        ' Each SsiPage is a new patient, so an empty list proves nothing was stored.
        Assert.Empty(page.Values("RptItemDetails$", "hidReqSlNo"))
    End Sub

    <Theory>
    <InlineData("txtRedo", "xxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxx")>
    <InlineData("txtOnset", "08/03/2026 18:15")>
    Public Sub Save_ARefusedValue_ShowsTheErrorAndSavesNothing(field As String, value As String)
        Dim page As New SsiPage()
        page.FillForm()
        page.Fields(field) = value
        page.PostBack("btnSave")
        ' Both values pass the warnings but fail when saved, which shows the generic error.
        Assert.Contains("ShowError('Error','Error while saving data');", page.Html)
        ViewPrevious(page)
        Assert.Empty(page.Values("RptItemDetails$", "hidReqSlNo"))
    End Sub

    <Fact>
    Public Sub Save_FullForm_IsListedByViewPrevious()
        Dim page = SavedPage()
        ' A good save also writes the print prompt.
        Assert.Contains("ShowDialogforprint();", page.Html)
        Assert.Equal("", page.Fields("txtProcedure"))
        ' After a save, hdnNewPageMode holds the new record's number, and the list must show just
        ' that number.
        Dim slno = page.Fields("hdnNewPageMode")
        ViewPrevious(page)
        Assert.Equal({slno}, page.Values("RptItemDetails$", "hidReqSlNo"))
        Assert.Equal({"Appendicectomy"}, page.Values("RptItemDetails$", "hdnSurDesc"))
        ' The list shows the date in 24-hour form without AM/PM.
        Assert.Equal({"05/03/2026 09:30:00"}, page.Values("RptItemDetails$", "hidSurProcDate"))
        Assert.Contains("SetPrevWindow();", page.Html)
    End Sub

    <Fact>
    Public Sub OpenPrevious_BringsBackEveryField()
        Dim page = SavedPage()
        ' An unsaved page for the same patient, filled the same way, gives the values the reopened
        ' record must show, since FillForm text includes the patient number.
        Dim expected As New SsiPage(page.PtNo)
        expected.FillForm()
        ViewPrevious(page)
        OpenFirstRecord(page)
        For Each field In expected.Fields.Where(Function(f) f.Key.StartsWith("txt") OrElse f.Key.StartsWith("rdo") OrElse
                                                     f.Key.StartsWith("chk") OrElse f.Key = "hidSurNo")
            ' The key is on both sides, so a failure names the field.
            Assert.Equal(field.Key & "=" & field.Value, field.Key & "=" & page.Fields.GetValueOrDefault(field.Key))
        Next
        ' Only ticked boxes become fields, so equal key sets mean no extra box came back ticked.
        Assert.Equal(expected.Fields.Keys.Where(Function(k) k.StartsWith("chk")).OrderBy(Function(k) k),
                     page.Fields.Keys.Where(Function(k) k.StartsWith("chk")).OrderBy(Function(k) k))
    End Sub

    <Fact>
    Public Sub SaveAfterOpening_UpdatesThatRecord()
        Dim page = SavedPage()
        ViewPrevious(page)
        OpenFirstRecord(page)
        page.Fields("txtProcedure") = "Total Knee Replacement"
        ' The code changes with the name, as a lookup pick would set it.
        page.Fields("hidSurNo") = "S3"
        page.Fields("txtRedo") = "changed"
        page.PostBack("btnSave")
        Assert.Contains(Saved, page.Html)
        ViewPrevious(page)
        ' Still one record: the save updated the opened record instead of adding one.
        Assert.Single(page.Values("RptItemDetails$", "hidReqSlNo"))
        Assert.Equal({"Total Knee Replacement"}, page.Values("RptItemDetails$", "hdnSurDesc"))
        OpenFirstRecord(page)
        Assert.Equal("changed", page.Fields("txtRedo"))
    End Sub

    <Fact>
    Public Sub Close_EmptiesTheForm()
        Dim page = SavedPage()
        ViewPrevious(page)
        OpenFirstRecord(page)
        Assert.Equal("Appendicectomy", page.Fields("txtProcedure"))
        page.PostBack("btClose")
        ' After Close every text field is empty, and no box or radio is checked.
        Assert.All(page.Fields.Where(Function(f) f.Key.StartsWith("txt")), Sub(f) Assert.Equal("", f.Value))
        Assert.DoesNotContain(page.Fields.Keys, Function(k) k.StartsWith("chk") OrElse k.StartsWith("rdo"))
        Assert.Contains("SetMainWindow();", page.Html)
    End Sub
End Class
