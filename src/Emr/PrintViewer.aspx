<%@ Page Language="VB" EnableViewState="false" %>
<%@ Import Namespace="Cylaza.Sysatro.CAS.Core" %>
<%-- Stand-in for the hospital system's report viewer: for PageName=SSI it shows the SSI records
     of the patient, admission and doctor as a table in the browser. --%>
<script runat="server">
    Sub Page_Load(ByVal sender As Object, ByVal e As EventArgs)
        If Request("PageName") = "SSI" Then
            grdReport.DataSource = New SurgicalSiteInfectionBLL().LoadPrevSurgicalSiteInfections(Request("Pt_NO"), Request("IP_NO"), Request("DoCode"), "")
            grdReport.DataBind()
        End If
    End Sub
</script>
<!DOCTYPE html>
<html xmlns="http://www.w3.org/1999/xhtml">
<head runat="server">
    <title>Report: <%= Server.HtmlEncode(Request("PageName")) %></title>
</head>
<body>
    <form id="form1" runat="server">
        <h3>Surgical Site Infection (SSI): patient <%= Server.HtmlEncode(Request("Pt_NO")) %>, admission <%= Server.HtmlEncode(Request("IP_NO")) %></h3>
        <asp:GridView ID="grdReport" runat="server" EmptyDataText="No records" />
    </form>
</body>
</html>
