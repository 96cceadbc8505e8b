Imports System.Net

' The SSI page as a browser without JavaScript sees it: one session, the form's fields, postbacks.
Public Class SsiPage
    ''' <summary>
    ''' SITE_URL overrides the default local address.
    ''' </summary>
    Public Shared ReadOnly Site As String = If(Environment.GetEnvironmentVariable("SITE_URL"), "http://127.0.0.1:8080")
    ''' <summary>
    ''' Each page has its own cookie container, so its GETs and postbacks share one session.
    ''' </summary>
    Private ReadOnly client As New HttpClient(New HttpClientHandler With {.CookieContainer = New CookieContainer})
    Public ReadOnly PtNo As String
    Public ReadOnly Url As String
    Public Html As String
    Public Fields As Dictionary(Of String, String)

    Public Sub New(Optional ptNo As String = Nothing)
        ' A new page gets "T" plus 12 hex digits as patient number, so it starts with no records.
        Me.PtNo = If(ptNo, "T" & Guid.NewGuid().ToString("N").Substring(0, 12))
        Url = Site & "/NS/NSSurgicalSiteInfection.aspx?Pt_No=" & Me.PtNo & "&IpNo=IP1&DoCode=D1"
        ' .Result blocks until the page arrives, and Load parses it.
        Load(client.GetStringAsync(Url).Result)
    End Sub

    ' A patient's page (a new patient's by default) after a save of the full form.
    Public Shared Function Saved(Optional ptNo As String = Nothing) As SsiPage
        Dim page As New SsiPage(ptNo)
        page.FillForm()
        ' Whether the save succeeded is left to the caller to check.
        page.PostBack("btnSave")
        Return page
    End Function

    Private Sub Load(page As String)
        Html = page
        Fields = New Dictionary(Of String, String)
        ' Collects only what a browser would post: named inputs except buttons, and checkboxes and
        ' radios only when checked.
        For Each m As Match In Regex.Matches(page, "<input\b[^>]*>")
            Dim type = Attr(m.Value, "type"), name = Attr(m.Value, "name")
            If name Is Nothing OrElse type = "button" OrElse type = "submit" OrElse type = "image" Then Continue For
            If (type = "checkbox" OrElse type = "radio") AndAlso Not m.Value.Contains("checked") Then Continue For
            ' A checked input with no value posts "on", as browsers send it.
            Fields(name) = If(Attr(m.Value, "value"), "on")
        Next
        For Each m As Match In Regex.Matches(page, "<textarea\b([^>]*)>([^<]*)</textarea>")
            ' Decodes the text and drops leading line breaks, since HTML ignores a newline right
            ' after the opening tag.
            Fields(Attr(m.Groups(1).Value, "name")) = WebUtility.HtmlDecode(m.Groups(2).Value).TrimStart(Chr(13), Chr(10))
        Next
    End Sub

    Private Shared Function Attr(tag As String, name As String) As String
        ' Matches only a whitespace-led, double-quoted attribute, so "name" does not match inside
        ' another attribute's name.
        Dim m = Regex.Match(tag, "\s" & name & "=""([^""]*)""")
        Return If(m.Success, WebUtility.HtmlDecode(m.Groups(1).Value), Nothing)
    End Function

    ' Posts the form back as the page's own __doPostBack(target) does, or as a click on a button.
    Public Sub PostBack(target As String, ParamArray buttons() As String)
        ' Works on a copy, so the event and button entries never stay in Fields.
        Dim form As New Dictionary(Of String, String)(Fields)
        form("__EVENTTARGET") = target
        For Each button In buttons
            ' Each clicked button is posted by its own name.
            form(button) = "1"
        Next
        ' The form's action is HTML-encoded and may be relative, so it is decoded and resolved
        ' against Url.
        Dim action = WebUtility.HtmlDecode(Regex.Match(Html, "<form [^>]*action=""([^""]*)""").Groups(1).Value)
        Dim response = client.PostAsync(New Uri(New Uri(Url), action), New FormUrlEncodedContent(form)).Result
        ' A failed status throws. Otherwise the reply replaces Html and Fields, hidden state
        ' fields included, for the next postback.
        Load(response.EnsureSuccessStatusCode().Content.ReadAsStringAsync().Result)
    End Sub

    Public Function GetString(path As String) As String
        Return client.GetStringAsync(Site & path).Result
    End Function

    ' Values of the repeater fields whose names end in suffix, e.g. the codes of a pick list.
    Public Function Values(prefix As String, suffix As String) As List(Of String)
        ' For example, prefix "rptSurDoctor$" and suffix "hdnDocode" give the surgeon codes of the
        ' pick list.
        Return Fields.Where(Function(f) f.Key.StartsWith(prefix) AndAlso f.Key.EndsWith(suffix)).Select(Function(f) f.Value).ToList()
    End Function

    ' Fills every field of the form with values of this test's own.
    Public Sub FillForm(Optional procedureDate As String = "05/03/2026 09:30:00 AM", Optional onset As String = "08/03/2026 06:15:00 PM")
        Fields("txtProcedure") = "Appendicectomy"
        Fields("hidSurNo") = "S1"
        Fields("txtProDate") = procedureDate
        Fields("txtOnset") = onset
        For Each radio In {"rdoEventDetails", "rdoDetected", "rdoSurgeryType", "rdoProstheticImplant", "rdoMultiSurgical"}
            Fields(radio) = "1"
        Next
        For Each box In {"chkDrainage", "chkFever", "chkPosBlood", "chkNOrgDetect"}
            Fields(box) = "0"
        Next
        For Each name In {"txtSurDuration", "txtRedo", "txtRiskDm", "txtGlycosylHb", "txtObesity", "txtAnemia", "txtInfection",
                          "txtstay", "txtHairRemoval", "txtRoutine", "txtObstetrics", "txtAntibiotic", "txtProphylaxis",
                          "txtSurDoc", "txtSurNurse", "txtAnaesthetist", "txtPatHistory", "txtAntibiogram", "txtReadmission", "txtPatOutcome"}
            ' Substring(3) drops "txt", so txtRedo becomes "Redo of " plus the patient number;
            ' this is how the report tests tell patients apart.
            Fields(name) = name.Substring(3) & " of " & PtNo
        Next
    End Sub
End Class
