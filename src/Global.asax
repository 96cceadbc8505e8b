<%@ Application Language="VB" %>
<%-- Stand-in for the hospital system's sign-in: each new session gets the hospital and user of web.config. --%>
<script runat="server">
    Sub Session_Start(ByVal sender As Object, ByVal e As EventArgs)
        Session("HoCode") = System.Configuration.ConfigurationManager.AppSettings("HoCode")
        Session("UserCode") = System.Configuration.ConfigurationManager.AppSettings("UserCode")
    End Sub
</script>
