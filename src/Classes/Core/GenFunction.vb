Imports System.Configuration
Imports System.Globalization
Imports System.IO
Imports System.Web.Hosting

Namespace Cylaza.Sysatro.CAS.Core
    Public Class GenFunction
        Public Sub RunScript(ByVal page As Page, ByVal Script As String, Optional ByVal addScriptTag As Boolean = False)
            If (addScriptTag) Then
                ' When addScriptTag is set, the script is wrapped in a jQuery document-ready
                ' handler so that it runs once the DOM has loaded.
                Script = "$(document).ready(function() {   " + Script + "});"
            End If
            ' The key joins the current second with a Rnd value, so several registrations in one
            ' request stay separate blocks. The final True makes ScriptManager add the script
            ' tags.
            ScriptManager.RegisterClientScriptBlock(page, page.GetType(), DateTime.Now.ToString("yyyyMMddHHmmss") & Rnd(1500), Script, True)
        End Sub

        Public Sub ConvertToDate(ByVal text As String, ByRef value As Date, ByVal format As String)
            ' ParseExact throws when text does not match format, and value is then left as it was.
            value = Date.ParseExact(text, format, CultureInfo.InvariantCulture)
        End Sub

        Public Sub AddToLogFile(ByVal message As String, ByVal ex As Exception, ByVal s1 As String, ByVal s2 As String)
            ' The LogFile setting is a virtual path, mapped here to a disk path.
            Dim path As String = HostingEnvironment.MapPath(ConfigurationManager.AppSettings("LogFile"))
            ' Each call appends one entry: the time and message, then the exception's full text if
            ' there is one, then s1 and s2.
            File.AppendAllText(path, DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss") & " " & message & Environment.NewLine &
                               If(ex Is Nothing, "", ex.ToString() & Environment.NewLine) & s1 & " " & s2 & Environment.NewLine)
        End Sub
    End Class
End Namespace
