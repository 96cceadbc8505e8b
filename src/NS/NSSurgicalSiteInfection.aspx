<%@ Page Language="vb" AutoEventWireup="false" CodeBehind="NSSurgicalSiteInfection.aspx.vb"
    Inherits="NS_SurgicalSiteInfection" %>

<!DOCTYPE html>

<html xmlns="http://www.w3.org/1999/xhtml">
<head runat="server">
    <title>SURGICAL SITE INFECTION (SSI)</title>
    <link href="../jqueryui/css/cupertino/jquery-ui-1.10.0.custom.css" rel="stylesheet" />
    <link href="../jqueryui/css/cupertino/jquery-ui-1.10.0.custom.css" rel="stylesheet" />
    <link rel="stylesheet" href="../css/EMRStyle.css" type="text/css" />
    <link rel="stylesheet" href="../css/EMRPatientRecord.css" type="text/css" />
    <link rel="stylesheet" type="text/css" href="../CSS/jquery.datetimepicker.css" />
    <script type="text/javascript" src="../Scripts/jquery.js"></script>
    <script type="text/javascript" src="../Scripts/jquery-ui.js"></script>
    <script type="text/javascript" src="../scripts/jquery.blockUI.js"></script>
    <script type="text/javascript" src="../js/jsDate.js"></script>
    <script type="text/javascript" src="../Scripts/timepicker.js"></script>
    <script type="text/javascript" charset="utf-8" src="../Scripts/jquery.datetimepicker.js"
        language="javascript"></script>
    <script type="text/javascript" charset="utf-8" src="../Scripts/momentjs/moment.js"></script>
    <script src="../Scripts/Common/LookupGrid.js" type="text/javascript"></script>
    <script type="text/javascript" src="JSfiles/NSSurgicalSiteInfection.js?v=42"></script>
    <link rel="stylesheet" type="text/css" href="../CSS/jquery-DT-pagination.css" />
    <script type="text/javascript">
        $('.dtPicker').live('click', function () {
        $(this).datepicker({ minDate: 0, dateFormat: 'dd/mm/yy HH:MM TT' });
        })
        
        function ShowCommonPDF() {
            window.open('../Emr/PrintViewer.aspx?PageName=SSI' + "&Pt_NO=" + '<%= Request("Pt_NO")%>' + "&DoCode=" + '<%= Request("DoCode")%>' + "&IP_NO=" + '<%= Request("IpNo")%>', '', 'scrollbars=yes,resizable=yes');
        }
    </script>
</head>
<body>
    <form id="form1" runat="server">
    <asp:ScriptManager ID="ScriptManager1" runat="server">
    </asp:ScriptManager>
    <asp:UpdateProgress runat="server" ID="updateProgress1">
        <ProgressTemplate>
            <div class="divLoadStatus" style="top: 40px">
                Working...Please Wait...
            </div>
        </ProgressTemplate>
    </asp:UpdateProgress>
    <div id="divErrorMessage">
    </div>
    <div class="TitleDisplay" style="float: left;">
        Surgical Site Infection (SSI)
    </div>
    <asp:UpdatePanel ID="UpdatePanel1" runat="server">
        <Triggers>
            <asp:AsyncPostBackTrigger ControlID="btnSave" EventName="ServerClick" />
            <asp:AsyncPostBackTrigger ControlID="btnPILoad" EventName="ServerClick" />
            <asp:AsyncPostBackTrigger ControlID="btClose" EventName="ServerClick" />
        </Triggers>
        <ContentTemplate>
            <div class="tabs1" style='width: 99.7%; margin-top: 35px; margin-left: 0%'>
                <ul>
                    <li id="POne" runat="server" style="width: 33%;"><a href="#tabOne" id="tab1" class="tab" style="width: 96%; text-align: center;">Page 1</a></li>
                    <li id="PTwo" runat="server" style="width: 33%;"><a href="#tabTwo" id="tab2" class="tab" style="width: 96%; text-align: center;">Page 2</a></li>
                    <li id="PThree" runat="server" style="width: 32.5%;"><a href="#tabThree" id="tab3" class="tab" style="width: 96%; text-align: center;">Page 3</a></li>
                </ul>
                <div id="tabOne" style="width: 99%; float: left;">
                    <div class="GridDetails">
                        <div class="DivFloatLeft">
                            <table style="width: 100%;">
                                <tr>
                                    <td>
                                        <div style="width: 100%; float: left;">
                                            <fieldset style="height: auto; margin-bottom:0.5%;margin-top:0.5%;margin-left:1%;">
                                                <legend>Surgical Site Infection Detalis</legend>
                                                <table border="0" style="width: 100%">
                                                    <tr>
                                                        <td colspan="2">
                                                            SURGICAL PROCEDURE&nbsp;&nbsp;&nbsp;<input type="text" id="txtProcedure" runat="server"
                                                                class="Mandatory" style="width: 390px;" />
                                                                <span style="margin-left:102px">Procedure Date</span>&nbsp;
                                                            <input id="txtProDate" class="Mandatory" readonly="readonly"
                                                                placeholder="DD/MM/YYYY HH:MM AM/PM" maxlength="20" style="width: 300px;" runat="server"
                                                                type="text" />
                                                        </td>
                                                    </tr>
                                                    <tr>
                                            </table>
                                            </fieldset>
                                            </td> </tr><tr>
                                                    <td>
                                                        <div style="width: 100%; float: left;">
                                                            <fieldset style="height: auto; width:150%;margin-bottom:0.5%;margin-Left:1%">
                                                                <legend>Surgical Procedure</legend>
                                                                <table border="0" style="width: 100%">
                                                                    <tr>
                                                                        <td colspan="2">
                                                                            <asp:RadioButtonList ID="rdoEventDetails" runat="server" RepeatDirection="Horizontal"
                                                                                Style="float: left; padding-left: 5px;">
                                                                                <asp:ListItem Value="0">Superficial</asp:ListItem>
                                                                                <asp:ListItem Value="1" Style="padding-left: 25px;">Deep</asp:ListItem>
                                                                                <asp:ListItem Value="2" Style="padding-left: 25px;">Organ</asp:ListItem>
                                                                            </asp:RadioButtonList>
                                                                        </td>
                                                                        <td colspan="2">
                                                                        </td>
                                                                    </tr>
                                                                    <tr>
                                                                        <td colspan="2">
                                                                        </td>
                                                                        <td colspan="2">
                                                                        </td>
                                                                    </tr>
                                                                    <tr>
                                                                        <td colspan="2">
                                                                        </td>
                                                                        <td colspan="2">
                                                                        </td>
                                                                    </tr>
                                                                    <tr>
                                                                        <td colspan="4">
                                                                            <div style="float: left; width: 100%;">
                                                                                <table style="width: 100%;">
                                                                        <tr>
                                                                        <td colspan="4">
                                                                            <div style="float: left; width: 100%;">
                                                                                <table style="width: 100%;">
                                                                                    <tr>
                                                                                        <td style="width: 5%">
                                                                                            <input id="chkDrainage" type="checkbox" runat="server" name="chkGroupSpec" value="0" /></td>
                                                                                        <td style="width: 45%; font-weight: bold">Purulent Drainage</td>
                                                                                        <td style="width: 2%">
                                                                                            <input id="chkPosCulture" type="checkbox" runat="server" name="chkGroupLab" value="0" />
                                                                                        </td>
                                                                                        <td style="width: 31%; font-weight: bold">
                                                                                            Organisms Detected in culture
                                                                                        </td>
                                                                                    </tr>
                                                                                    <tr>
                                                                                        <td style="width: 5%">
                                                                                            <input id="chkPain" type="checkbox" runat="server" name="chkGroupSpec" value="0" /></td>
                                                                                        <td style="width: 45%; font-weight: bold">Pain or tenderness</td>
                                                                                        <td style="width: 2%">
                                                                                            <input id="chkPosBlood" type="checkbox" runat="server" name="chkGroupLab" value="0" />
                                                                                        </td>
                                                                                        <td style="width: 31%; font-weight: bold">
                                                                                            Organisms Detected in blood culture
                                                                                        </td>
                                                                                    </tr>
                                                                                    <tr>
                                                                                        <td style="width: 5%">
                                                                                            <input id="chkSwelling" type="checkbox" runat="server" name="chkGroupSpec" value="0" />
                                                                                        </td>
                                                                                        <td style="width: 45%; font-weight: bold">
                                                                                            Swelling
                                                                                        </td>
                                                                                        <td style="width: 2%">
                                                                                            <input id="chkCultureNotDone" type="checkbox" runat="server" name="chkGroupLab" value="0" />
                                                                                        </td>
                                                                                        <td style="width: 32%; font-weight: bold">
                                                                                            Culture Performed,no organism detected
                                                                                        </td>
                                                                                    </tr>
                                                                                    <tr>
                                                                                        <td style="width: 5%">
                                                                                            <input id="chkRedness" type="checkbox" runat="server" name="chkGroupSpec" value="0" /></td>
                                                                                        <td style="width: 45%; font-weight: bold">Redness</td>
                                                                                        <td style="width: 2%">
                                                                                            <input id="chkNOrgDetect" type="checkbox" runat="server" name="chkGroupLab" value="0" />
                                                                                        </td>
                                                                                        <td style="width: 31%; font-weight: bold">
                                                                                            No culture performed and no organism detected
                                                                                        </td>
                                                                                    </tr>
                                                                                    <tr>
                                                                                        <td style="width: 5%">
                                                                                            <input id="chkFever" type="checkbox" runat="server" name="chkGroupSpec" value="0" />
                                                                                        </td>
                                                                                        <td style="width: 45%; font-weight: bold">
                                                                                            Fever
                                                                                        </td>
                                                                                        <td style="width: 2%">
                                                                                        </td>
                                                                                        <td style="width: 31%; font-weight: bold">
                                                                                        </td>
                                                                                    </tr>
                                                                                    <tr>
                                                                                        <td style="width: 5%">
                                                                                            <input id="chkIncision" type="checkbox" runat="server" name="chkGroupSpec" value="0" />
                                                                                        </td>
                                                                                        <td style="width: 45%; font-weight: bold">
                                                                                            Incision Opened by Surgeon
                                                                                        </td>
                                                                                        <td style="width: 2%">
                                                                                        </td>
                                                                                         <td style="width: 32%; font-weight: bold">
                                                                                        </td>
                                                                                    </tr>
                                                                                    <tr>
                                                                                        <td style="width: 5%">
                                                                                            <input id="chkWound" type="checkbox" runat="server" name="chkGroupSpec" value="0" />
                                                                                        </td>
                                                                                        <td style="width: 45%; font-weight: bold">
                                                                                            Wound Dehiscence
                                                                                        </td>
                                                                                        <td style="width: 2%">
                                                                                        </td>
                                                                                         <td style="width: 32%; font-weight: bold">
                                                                                        </td>
                                                                                    </tr>
                                                                                    <tr>
                                                                                        <td style="width: 5%">
                                                                                            <input id="chkAbscess" type="checkbox" runat="server" name="chkGroupSpec" value="0" />
                                                                                        </td>
                                                                                        <td style="width: 45%; font-weight: bold">
                                                                                            Abscess on body part
                                                                                        </td>
                                                                                        <td style="width: 2%">
                                                                                        </td>
                                                                                         <td style="width: 31%; font-weight: bold">
                                                                                        </td>
                                                                                    </tr>
                                                                                    <tr>
                                                                                        <td style="width: 5%">
                                                                                            <input id="chkHepothermia" type="checkbox" runat="server" name="chkGroupSpec" value="0" />
                                                                                        </td>
                                                                                        <td style="width: 45%; font-weight: bold">
                                                                                            Hepothermia
                                                                                        </td>
                                                                                        <td style="width: 2%">
                                                                                        </td>
                                                                                        <td style="width: 31%; font-weight: bold">
                                                                                        </td>
                                                                                    </tr>
                                                                                </table>
                                                                            </div>
                                                                        </td>
                                                                    </tr>
                                                                                </table>
                                                                            </div>
                                                                        </td>
                                                                    </tr>
                                                                    <tr>
                                                                        <td colspan="4">
                                                                        </td>
                                                                    </tr>
                                                                    <tr>
                                                                        <td colspan="4">
                                                                        </td>
                                                                    </tr>
                                                                    <tr>
                                                                        <td colspan="4">
                                                                            DETECTED
                                                                            <asp:RadioButtonList ID="rdoDetected" runat="server" RepeatDirection="Horizontal"
                                                                                Style="float: left; padding-left: 5px;">
                                                                                <asp:ListItem Value="0">During Admission</asp:ListItem>
                                                                                <asp:ListItem Value="1" Style="padding-left: 20px;">Post-Discharge</asp:ListItem>
                                                                                <asp:ListItem Value="2" Style="padding-left: 20px;">Re-Admission</asp:ListItem>
                                                                            </asp:RadioButtonList>
                                                                        </td>
                                                                    </tr>
                                                                    <tr>
                                                                        <td colspan="4">
                                                                        </td>
                                                                    </tr>
                                                                    <tr>
                                                                        <td colspan="4">
                                                                            TYPE OF SURGERY
                                                                            <asp:RadioButtonList ID="rdoSurgeryType" runat="server" RepeatDirection="Horizontal"
                                                                                Style="float: left; padding-left: 5px;">
                                                                                <asp:ListItem Value="0" Style="padding-left: 240px;">Elective</asp:ListItem>
                                                                                <asp:ListItem Value="1" Style="padding-left: 25px;">Emergency</asp:ListItem>
                                                                            </asp:RadioButtonList>
                                                                        </td>
                                                                    </tr>
                                                                    <tr>
                                                                        <td colspan="4">
                                                                        </td>
                                                                    </tr>
                                                                    <tr>
                                                                        <td colspan="4">
                                                                            DURATION
                                                                            <input type="text" id="txtSurDuration" runat="server" maxlength="50" style="width: 500px;" />
                                                                        </td>
                                                                    </tr>
                                                                    <tr>
                                                                        <td colspan="4">
                                                                        </td>
                                                                    </tr>
                                                                    <tr>
                                                                        <td colspan="4">
                                                                            REDO
                                                                            <input type="text" id="txtRedo" runat="server" maxlength="50" style="width: 500px;" />
                                                                        </td>
                                                                    </tr>
                                                                    <tr>
                                                                        <td colspan="4">
                                                                        </td>
                                                                    </tr>
                                                                    <tr>
                                                                        <td colspan="4">
                                                                            PROSTHETIC IMPLANT
                                                                            <asp:RadioButtonList ID="rdoProstheticImplant" runat="server" RepeatDirection="Horizontal"
                                                                                Style="float: left; padding-left: 5px;">
                                                                                <asp:ListItem Value="0" Style="padding-left: 230px;">Yes</asp:ListItem>
                                                                                <asp:ListItem Value="1" Style="padding-left: 25px;">No</asp:ListItem>
                                                                            </asp:RadioButtonList>
                                                                        </td>
                                                                    </tr>
                                                                    <tr>
                                                                        <td colspan="4">
                                                                        </td>
                                                                    </tr>
                                                                    <tr>
                                                                        <td colspan="4">
                                                                            MULTISURGICAL PROCEDURES
                                                                            <asp:RadioButtonList ID="rdoMultiSurgical" runat="server" RepeatDirection="Horizontal"
                                                                                Style="float: left; padding-left: 5px;">
                                                                                <asp:ListItem Value="0" Style="padding-left: 42px;">Yes</asp:ListItem>
                                                                                <asp:ListItem Value="1" Style="padding-left: 25px;">No</asp:ListItem>
                                                                            </asp:RadioButtonList>
                                                                        </td>
                                                                    </tr>
                                                                </table>
                                                            </fieldset>
                                                        </div>
                                                    </td>
                                                </tr>
                                                <tr>
                                                </tr>
                                                <tr>
                                                    <td>
                                                        <div style="width: 100%; float: left;">
                                                            <fieldset style="height: auto; width: 100%">
                                                                <legend>Risk Profile</legend>
                                                                <table border="0" style="width: 100%">
                                                                    <tr>
                                                                        <td colspan="2">
                                                                            <b>Type2 Dibetis Mellitus</b>&nbsp;<input type="text" id="txtRiskDm" runat="server" maxlength="50" style="width: 300px;" />
                                                                        </td>
                                                                        <td><b>Glycosylated Hb</b></td>
                                                                        <td>
                                                                            <input type="text" id="txtGlycosylHb" runat="server" maxlength="50" style="width: 300px;" />
                                                                        </td>
                                                                    </tr>
                                                                    <tr>
                                                                        <td colspan="2">
                                                                            <b>Obesity</b>&nbsp;<input type="text" id="txtObesity" runat="server" maxlength="50" style="width: 300px;" />
                                                                        </td>
                                                                        <td>Anemia</td>
                                                                        <td>
                                                                            <input type="text" id="txtAnemia" runat="server" maxlength="50" style="width: 300px;" />
                                                                        </td>
                                                                    </tr>
                                                                    <tr>
                                                                        <td colspan="4">
                                                                        </td>
                                                                    </tr>
                                                                    <tr>
                                                                        <td colspan="4">
                                                                            INFECTION DIAGNOSIS&nbsp;<input type="text" id="txtInfection" runat="server" maxlength="50" style="width: 500px;" />
                                                                        </td>
                                                                    </tr>
                                                                    <tr>
                                                                        <td colspan="4">
                                                                        </td>
                                                                    </tr>
                                                                    <tr>
                                                                        <td colspan="4">
                                                                            LENGTH OF STAY&nbsp;<input type="text" id="txtstay" runat="server" maxlength="50"
                                                                                style="width: 500px" /><b>(in days)</b>
                                                                        </td>
                                                                    </tr>
                                                                    <tr>
                                                                        <td colspan="4">
                                                                        </td>
                                                                    </tr>
                                                                    <tr>
                                                                        <td colspan="4">
                                                                            HAIR REMOVAL&nbsp;<input type="text" id="txtHairRemoval" runat="server" maxlength="50"
                                                                                style="width: 500px" />
                                                                        </td>
                                                                    </tr>
                                                                    <tr>
                                                                        <td colspan="4">
                                                                        </td>
                                                                    </tr>
                                                                    <tr>
                                                                        <td colspan="4">
                                                                            ROUTINE SKIN PREPARATION&nbsp;<input type="text" id="txtRoutine" runat="server" maxlength="50"
                                                                                style="width: 500px;" />
                                                                        </td>
                                                                    </tr>
                                                                    <tr>
                                                                        <td colspan="4">
                                                                        </td>
                                                                    </tr>
                                                                    <tr>
                                                                        <td colspan="4">
                                                                            OBSTETRICS&nbsp;<input type="text" id="txtObstetrics" runat="server" maxlength="50"
                                                                                style="width: 500px;" />
                                                                        </td>
                                                                    </tr>
                                                                    <tr>
                                                                        <td colspan="4">
                                                                        </td>
                                                                    </tr>
                                                                    <tr>
                                                                        <td colspan="4">
                                                                            ANTIBIOTIC&nbsp;<input type="text" id="txtAntibiotic" runat="server" maxlength="50"
                                                                                style="width: 500px;" />
                                                                        </td>
                                                                    </tr>
                                                                    <tr>
                                                                        <td colspan="4">
                                                                        </td>
                                                                    </tr>
                                                                    <tr>
                                                                        <td colspan="4">
                                                                            PROPHYLAXIS&nbsp;<input type="text" id="txtProphylaxis" runat="server" maxlength="50"
                                                                                style="width: 500px;" />
                                                                        </td>
                                                                    </tr>
                                                                    <tr>
                                                                    <td colspan="2">
                                                                        <div id="btnSurDocView" runat="server" class="DocView" style="float: left; margin-left: 2%;">
                                                                           Surgeon</div>
                                                                        <div id="divSurgeryDoc" runat="server" style="position: absolute; height: 200px; width: 310px; display: none; margin-top: 20px;" class="LGShadow LGBorder">
                                                                            <div id="divSurDoc" runat="server" style="position: absolute; height: 170px; width: 100%; overflow-y: auto; margin-top: 0px;">
                                                                                <asp:Repeater ID="rptSurDoctor" runat="server">
                                                                                    <HeaderTemplate>
                                                                                        <table id="Table3" style="width: 100%;" class="TblDocInner" cellspacing="0">
                                                                                    </HeaderTemplate>
                                                                                    <ItemTemplate>
                                                                                        <tr class="TableData">
                                                                                            <td align="center" nowrap><%#Container.ItemIndex + 1%></td>
                                                                                            <td>
                                                                                                <input id="hidDoctor" value='<%#Container.DataItem("DOC_NAME")%>' type="hidden" />
                                                                                                <%#Container.DataItem("DOC_NAME")%>
                                                                                                <input id="hidDocslno" type="hidden" runat="server" value='<%#Container.DataItem("DO_CODE")%>' />
                                                                                                <input id="hdnDocode" type="hidden" runat="server" value='<%#Container.DataItem("DO_CODE")%>' />
                                                                                                <input type="checkbox" id="chkSelect" runat="server" class="clsChkDoctor" />
                                                                                            </td>
                                                                                        </tr>
                                                                                    </ItemTemplate>
                                                                                    <FooterTemplate>
                                                                                        </table>
                                                                                    </FooterTemplate>
                                                                                </asp:Repeater>
                                                                            </div>
                                                                            <input type="button" id="btnClose" runat="server" title="Close" class="NewButton clsClose" style="margin-top: 173px; margin-right: 14px; float: right;" value="Close" />
                                                                            <input type="hidden" id="hdnDocodes" runat="server" />
                                                                        </div>
                                                                    </td>
                                                                    </tr>
                                                                    <tr>
                                                                        <td colspan="4">
                                                                            SURGEON
                                                                            <textarea id="txtSurDoc" maxlength="1000" style="height: 42px; width: 240px;"
                                                                                runat="server"></textarea>
                                                                               </td>
                                                                    </tr>
                                                                    <tr>
                                                                    <td colspan="2">
                                                                           
                                                                        <div id="btnSurNurseView" runat="server" class="DocView" style="float: left; margin-left: 1%;">
                                                                            Nurse</div>
                                                                        <div id="DivSurgeryNurse" runat="server" style="position: absolute; height: 200px; width: 310px; display: none; margin-top: 20px;" class="LGShadow LGBorder">
                                                                            <div id="DivSurNurse" runat="server" style="position: absolute; height: 170px; width: 100%; overflow-y: auto; margin-top: 0px;">
                                                                                <asp:Repeater ID="rptSurNurse" runat="server">
                                                                                    <HeaderTemplate>
                                                                                        <table id="Table2" style="width: 100%;" class="TblDocInner" cellspacing="0">
                                                                                    </HeaderTemplate>
                                                                                    <ItemTemplate>
                                                                                        <tr class="TableData">
                                                                                            <td align="center" nowrap><%#Container.ItemIndex + 1%></td>
                                                                                            <td>
                                                                                                <input id="hidNurse" value='<%#Container.DataItem("nr_name")%>' type="hidden" />
                                                                                                <%#Container.DataItem("nr_name")%>
                                                                                                <input id="hidNurslno" type="hidden" runat="server" value='<%#Container.DataItem("nr_slno")%>' />
                                                                                                <input id="hdnNursecode" type="hidden" runat="server" value='<%#Container.DataItem("nr_slno")%>' />
                                                                                                <input type="checkbox" id="chkSelect" runat="server" class="clsChkNurse" />
                                                                                            </td>
                                                                                        </tr>
                                                                                    </ItemTemplate>
                                                                                    <FooterTemplate>
                                                                                        </table>
                                                                                    </FooterTemplate>
                                                                                </asp:Repeater>
                                                                            </div>
                                                                            <input type="button" id="btnClose1" runat="server" title="Close" class="NewButton clsClose" style="margin-top: 173px; margin-right: 14px; float: right;" value="Close" />
                                                                            <input type="hidden" id="hdnNursecodes" runat="server" />
                                                                        </div>
                                                                        
                                                                    </td>
                                                                    </tr>
                                                                    <tr>
                                                                        <td colspan="4">
                                                                       
                                                                            NURSE
                                                                            <textarea id="txtSurNurse" maxlength="1000" style="height: 42px; width: 240px;margin-right:70px;"
                                                                                runat="server"></textarea>
                                                                        </td>
                                                                    </tr>
                                                                    <tr>
                                                                    <td colspan="2">
                                                                        <div id="btnAnaestView" runat="server" class="DocView" style="float: left; margin-left: -5%;">
                                                                          Anaesthetists</div>

                                                                        <div id="DivAnaesthetists" runat="server" style="position: absolute; height: 200px; width: 310px; display: none; margin-top: 20px;" class="LGShadow LGBorder">
                                                                            <div id="DivAnaest" runat="server" style="position: absolute; height: 170px; width: 100%; overflow-y: auto; margin-top: 0px;">
                                                                                <asp:Repeater ID="rptrAnesthetists" runat="server">
                                                                                    <HeaderTemplate>
                                                                                        <table id="Table1" style="width: 100%;" class="TblDocInner" cellspacing="0">
                                                                                    </HeaderTemplate>
                                                                                    <ItemTemplate>
                                                                                        <tr class="TableData">
                                                                                            <td nowrap align="center">
                                                                                                <%#Container.ItemIndex + 1%>
                                                                                            </td>
                                                                                            <td>
                                                                                                <input id="hidAnaestDoctor" value='<%#Container.DataItem("DOC_NAME")%>' type="hidden" />
                                                                                                <%#Container.DataItem("DOC_NAME")%>
                                                                                                <input id="hidAnaestDocslno" type="hidden" runat="server" value='<%#Container.DataItem("DO_CODE")%>' />
                                                                                                <input id="hdnAnaestDocode" type="hidden" runat="server" value='<%#Container.DataItem("DO_CODE")%>' />
                                                                                                <input type="checkbox" id="chkSelect" runat="server" class="clsChkAnaest" />
                                                                                            </td>
                                                                                        </tr>
                                                                                    </ItemTemplate>
                                                                                    <FooterTemplate>
                                                                                        </table>
                                                                                    </FooterTemplate>
                                                                                </asp:Repeater>
                                                                            </div>
                                                                            <input type="button" id="btnClose2" runat="server" title="Close" class="NewButton clsClose" style="margin-top: 173px; margin-right: 14px; float: right;" value="Close" />
                                                                            <input type="hidden" id="hdnAnaestcodes" runat="server" />
                                                                        </div>
                                                                       
                                                                    </td>
                                                                    </tr>
                                                                    <tr>
                                                                        <td colspan="4">
                                                                      
                                                                            ANAESTHETIST
                                                                            <textarea id="txtAnaesthetist" maxlength="1000" style="height: 42px; width: 240px;" runat="server"></textarea>
                                                                        </td>
                                                                    </tr>
                                                                </table>
                                                            </fieldset>
                                                        </div>
                                                    </td>
                                                </tr>
                                                <tr>
                                                    <td colspan="2">
                                                        ONSET
                                                        <input type="text" id="txtOnset" class="Mandatory" readonly="readonly"
                                                            runat="server" maxlength="50" style="width: 230px; padding-left: 16px; margin-right: 55px;" />
                                                    </td>
                                                    <td colspan="1">
                                                        PATIENT HISTORY
                                                        <textarea id="txtPatHistory" maxlength="1000" style="height: 40px; width: 100%;" runat="server"></textarea>
                                                    </td>
                                                    <td colspan="1">
                                                        ANTI-BIOGRAM
                                                        <textarea id="txtAntibiogram" maxlength="1000" style="height: 40px; width: 100%;" runat="server"></textarea>
                                                    </td>
                                                    <td colspan="1">
                                                        RE-ADMISSION
                                                        <textarea id="txtReadmission" maxlength="1000" style="height: 40px; width: 100%;" runat="server"></textarea>
                                                    </td>
                                                    <td colspan="1">
                                                        PATIENT OUTCOME
                                                        <textarea id="txtPatOutcome" maxlength="1000" style="height: 40px; width: 100%;" runat="server"></textarea></td>
                        </tr>
                       </table>
                    </div>
                </div>


                  <div id="divprevious">
                    <asp:Repeater ID="RptItemDetails" runat="server" Visible="False">
                        <HeaderTemplate>
                            <table id="tblItemgrid" rules="all" class="" border="1" style="width: 100%;">
                        </HeaderTemplate>
                        <ItemTemplate>
                            <tr class="PrevRow">
                                <td style="width: 6%;padding-left:25px;">
                                    <%#Container.ItemIndex + 1%>                                    
                                </td>
                                <td style="width: 16%;">
                                     <input id="hidReqSlNo" runat="server" value='<%#Container.DataItem("SIN_SLNO")%>' type="hidden" />
                                    <%#Container.DataItem("SID_PDDATE")%>
                                      <input id="hidSurProcDate" runat="server" value='<%#Container.DataItem("SID_PDDATE")%>' type="hidden" />
                                </td>
                                <td style="width: 24%;">
                                    <%#Container.DataItem("SRC_DESC")%>
                                    <input id="hdnSurDesc" runat="server" value='<%#Container.DataItem("SRC_DESC")%>' type="hidden" />
                                </td>
                               
                                <td style="width: 3%;">
                                    <asp:ImageButton ID="imgView" runat="server" ImageUrl="../Img/Edit.png"
                                        Style="padding: 2px" CommandName="ViewRow" CssClass="NewButton" ToolTip="View Item" />
                                </td>
                            </tr>
                        </ItemTemplate>
                        <FooterTemplate>
                            </table>
                        </FooterTemplate>
                    </asp:Repeater>
                    <asp:Button ID="btnView" runat="server" Text="View Previous" CssClass="NewButton"
                        Style="padding: 4px; height: 25px; width: 100px;" />
                    <input id="btnSave" class="NewButton btnStl" type="button" runat="server" value="Save" />
                     <input id="btClose" class="NewButton" type="button" runat="server" style="width:7%;display:none;" value="Close" />
                    <input id="btnPILoad" type="button" runat="server" style="display: none;" value="Save" />
                      <input type="button" id="btnPrint" class="NewButton btnStl" value="Preview" />
                    <input type="hidden" id="hidArSlno" runat="server" value="" />
                    <input type="hidden" id="hidSurNo" runat="server" value="" />
                    <asp:HiddenField ID="hdnPageMode" runat="server" Value="0" />
                      <input type="hidden" id="hdnNewPageMode" runat="server" value="" />
                </div>
            </ContentTemplate>
    </asp:UpdatePanel>
    </form>
</body>
</html>
