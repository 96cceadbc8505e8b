Imports System.Data
Imports System.Reflection
Imports System.Web
Imports System.Web.UI.HtmlControls
Imports Cylaza.Sysatro.CAS.Domain
Imports Cylaza.Sysatro.CAS.Core

Partial Class NS_SurgicalSiteInfection
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState
    Private _genFun As New GenFunction
    Dim _surgicalsiteDTO As New SurgicalSiteDto
    ''' <summary>
    ''' Runs on every request. The repeaters are bound and the form is cleared only on the first
    ''' GET. The tab and window script is registered again on every postback, because a registered
    ''' client script block applies only to the response it was added to.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Postbacks do not rebind the doctor, nurse and anaesthetist repeaters here. They render
        ' with whatever the controls carry between requests.
        If Not Page.IsPostBack Then
            LoadSurgeryDoctors(Session("HoCode"))
            LoadSurgeryNurses()
            LoadAnaesthetists()
            ClearControls()
        End If
        ' Uses the local RunScript with the document-ready wrapper, so the tabs are built only
        ' after the markup exists. SetPagination goes through the shared helper instead.
        RunScript("$('#tabs').tabs();Setwindow();", True)
        _genFun.RunScript(Me, "SetPagination();", False)
    End Sub
    ''' <summary>
    ''' Copies every form control into the page-level DTO that btnSave_ServerClick then passes to
    ''' SaveSurgicalSiteInfections. Radio-list indexes become single-letter codes and checkboxes
    ''' become "Y"/"N". Any failure is logged and rethrown, so the caller's catch reports a save
    ''' error instead of saving a half-filled DTO.
    ''' </summary>
    Sub FillSurgSiteInfectionDTO()
        Try
            ' The hospital code and user come from the session, and the patient keys come from the
            ' query string. These are the same keys that LoadMaxSlno and
            ' LoadPrevSurgicalSiteInfections read after the save.
            _surgicalsiteDTO.Mhcode = Session("HoCode")
            _surgicalsiteDTO.Docode = Request("DoCode")
            ' If "UserCode" is missing from the session, the ToString call throws. The Catch below
            ' logs that and rethrows it.
            _surgicalsiteDTO.Uscode = Session("UserCode").ToString
            _surgicalsiteDTO.Ptno = Request("Pt_No")
            _surgicalsiteDTO.Ipno = Request("IpNo")
            ' The procedure code saved is the hidden hidSurNo value, not the txtProcedure text.
            ' LoadPrevSurgicalSiteInfections fills hidSurNo from SIC_PDCODE when a record is
            ' shown.
            _surgicalsiteDTO.SurPdCode = hidSurNo.Value

            ' The pattern is the same one LoadPrevSurgicalSiteInfections uses when it writes
            ' SID_PDDATE back into txtProDate, so a loaded date round-trips in the same text form.
            _genFun.ConvertToDate(txtProDate.Value, _surgicalsiteDTO.ProcDate, "dd/MM/yyyy hh:mm:ss tt")
            ' Index 0, 1 or 2 maps to "S", "D" or "O", the inverse of the mapping in
            ' LoadPrevSurgicalSiteInfections. With no item selected (for example after
            ' ClearControls), EventDet is left unassigned.
            If rdoEventDetails.SelectedValue = "0" Then
                _surgicalsiteDTO.EventDet = "S"
            ElseIf rdoEventDetails.SelectedValue = "1" Then
                _surgicalsiteDTO.EventDet = "D"
            ElseIf rdoEventDetails.SelectedValue = "2" Then
                _surgicalsiteDTO.EventDet = "O"
            End If
            ' Each checkbox becomes "Y" when ticked and "N" otherwise. The stored flags are read
            ' back by comparing them with "Y" in LoadPrevSurgicalSiteInfections.
            _surgicalsiteDTO.SpecDrainage = IIf(chkDrainage.Checked = True, "Y", "N")
            _surgicalsiteDTO.SpecPain = IIf(chkPain.Checked = True, "Y", "N")
            _surgicalsiteDTO.SpecLocalized = IIf(chkSwelling.Checked = True, "Y", "N")
            _surgicalsiteDTO.SpecRedness = IIf(chkRedness.Checked = True, "Y", "N")
            _surgicalsiteDTO.SpecFever = IIf(chkFever.Checked = True, "Y", "N")
            _surgicalsiteDTO.SpecIncision = IIf(chkIncision.Checked = True, "Y", "N")
            _surgicalsiteDTO.SpecWound = IIf(chkWound.Checked = True, "Y", "N")
            _surgicalsiteDTO.SpecAbscess = IIf(chkAbscess.Checked = True, "Y", "N")
            _surgicalsiteDTO.SpecHepothermia = IIf(chkHepothermia.Checked = True, "Y", "N")
            _surgicalsiteDTO.LabPositive = IIf(chkPosCulture.Checked = True, "Y", "N")
            _surgicalsiteDTO.LabPosBlood = IIf(chkPosBlood.Checked = True, "Y", "N")
            _surgicalsiteDTO.LabBlood = IIf(chkCultureNotDone.Checked = True, "Y", "N")
            _surgicalsiteDTO.LabOrganisms = IIf(chkNOrgDetect.Checked = True, "Y", "N")
            ' Index 0, 1 or 2 maps to "A", "P" or "R". Any other state leaves DetectDet
            ' unassigned.
            If rdoDetected.SelectedValue = "0" Then
                _surgicalsiteDTO.DetectDet = "A"
            ElseIf rdoDetected.SelectedValue = "1" Then
                _surgicalsiteDTO.DetectDet = "P"
            ElseIf rdoDetected.SelectedValue = "2" Then
                _surgicalsiteDTO.DetectDet = "R"
            End If
            ' Only two options exist here: index 0 becomes "E" and index 1 becomes "G".
            If rdoSurgeryType.SelectedValue = "0" Then
                _surgicalsiteDTO.SurType = "E"
            ElseIf rdoSurgeryType.SelectedValue = "1" Then
                _surgicalsiteDTO.SurType = "G"
            End If
            _surgicalsiteDTO.SurDuration = txtSurDuration.Value
            _surgicalsiteDTO.Redo = txtRedo.Value
            ' Index 0 means "Y" and index 1 means "N". This is the reverse of the usual order, and
            ' the load code mirrors it.
            If rdoProstheticImplant.SelectedValue = "0" Then
                _surgicalsiteDTO.Prosthetic = "Y"
            ElseIf rdoProstheticImplant.SelectedValue = "1" Then
                _surgicalsiteDTO.Prosthetic = "N"
            End If
            If rdoMultiSurgical.SelectedValue = "0" Then
                _surgicalsiteDTO.MultiProcedures = "Y"
            ElseIf rdoMultiSurgical.SelectedValue = "1" Then
                _surgicalsiteDTO.MultiProcedures = "N"
            End If
            ' CInt throws on an empty or non-numeric hidden value. The exception is rethrown below
            ' and shown as a save error.
            _surgicalsiteDTO.PageMode = CInt(hdnPageMode.Value)
            _surgicalsiteDTO.RiskDM = txtRiskDm.Value
            _surgicalsiteDTO.RiskGlycos = txtGlycosylHb.Value
            _surgicalsiteDTO.Obesity = txtObesity.Value
            _surgicalsiteDTO.Anemia = txtAnemia.Value
            _surgicalsiteDTO.ConInfect = txtInfection.Value
            _surgicalsiteDTO.Longstay = txtstay.Value
            _surgicalsiteDTO.HairRemoval = txtHairRemoval.Value
            _surgicalsiteDTO.SurgeryRoutine = txtRoutine.Value
            _surgicalsiteDTO.Obstetrics = txtObstetrics.Value
            _surgicalsiteDTO.AntibioticGiven = txtAntibiotic.Value
            _surgicalsiteDTO.Prophylaxis = txtProphylaxis.Value

            ' The team lists and long free-text fields are read from InnerText rather than Value,
            ' matching how they are filled and cleared elsewhere in this class.
            _surgicalsiteDTO.SurgicalDocTeam = txtSurDoc.InnerText
            _surgicalsiteDTO.SurgicalNurseTeam = txtSurNurse.InnerText
            _surgicalsiteDTO.AnaesTeam = txtAnaesthetist.InnerText
            _genFun.ConvertToDate(txtOnset.Value, _surgicalsiteDTO.OnsetDate, "dd/MM/yyyy hh:mm:ss tt")
            _surgicalsiteDTO.PatHistory = txtPatHistory.InnerText

            _surgicalsiteDTO.Antibiogram = txtAntibiogram.InnerText
            _surgicalsiteDTO.Readmission = txtReadmission.InnerText
            _surgicalsiteDTO.PatientOutcome = txtPatOutcome.InnerText

            ' This hidden value is empty until a save or a repeater ViewRow stores a serial number
            ' in it. btnSave_ServerClick uses its emptiness to decide whether to fetch the newest
            ' serial.
            _surgicalsiteDTO.NewPageMode = hdnNewPageMode.Value
        Catch ex As Exception
            _genFun.AddToLogFile("Method : " & MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
            ' A bare Throw keeps the original stack trace for the caller's log entry.
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' The HoCode argument is replaced by the session value straight away, so the list depends only
    ''' on Session("HoCode").
    ''' </summary>
    Sub LoadSurgeryDoctors(ByVal HoCode As String)
        Try
            Dim dtDoctor As New DataTable
            Dim objDoc As New PhysioBLL
            HoCode = Session("HoCode")
            dtDoctor = objDoc.GetDoctors(HoCode, "")
            ' An empty result hides the view button for the doctor list.
            If dtDoctor.Rows.Count > 0 Then
                rptSurDoctor.DataSource = dtDoctor
                rptSurDoctor.DataBind()
            Else
                btnSurDocView.Visible = False
                rptSurDoctor.DataSource = Nothing
                rptSurDoctor.DataBind()
            End If
            ' The repeater ends up bound to the fetched table in either branch. An empty table
            ' simply renders no items.
            rptSurDoctor.DataSource = dtDoctor
            rptSurDoctor.DataBind()
        Catch ex As Exception
            ' Errors are logged and swallowed, so the page still loads with this list unbound.
            _genFun.AddToLogFile("Method : " & MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub
    ''' <summary>
    ''' Registers a client script for the current response. When addScriptTag is True, the script is
    ''' wrapped in a jQuery document-ready callback. For example, "DateReset();" becomes
    ''' "$(document).ready(function() {   DateReset();});".
    ''' </summary>
    Private Sub RunScript(ByVal Script As String, Optional ByVal addScriptTag As Boolean = False)
        If (addScriptTag) Then
            Script = "$(document).ready(function() {   " + Script + "});"
        End If
        ' ScriptManager skips a second block registered under the same type and key. The timestamp
        ' alone has one-second resolution and would repeat for the several calls made in one
        ' request, so a Rnd value is appended to make each key differ. The final True makes
        ' ScriptManager add the script tags.
        ScriptManager.RegisterClientScriptBlock(Me, Me.GetType(), DateTime.Now.ToString("yyyyMMddHHmmss") & Rnd(1500), Script, True)
    End Sub
    ''' <summary>
    ''' Works like LoadSurgeryDoctors but for the nurse list. It has no hospital filter, and an
    ''' empty result hides btnSurNurseView.
    ''' </summary>
    Sub LoadSurgeryNurses()
        Try
            Dim dtNurses As New DataTable
            Dim objNS As New NurseStationBLL
            dtNurses = objNS.GetNursesList()
            If dtNurses.Rows.Count > 0 Then
                rptSurNurse.DataSource = dtNurses
                rptSurNurse.DataBind()
            Else
                btnSurNurseView.Visible = False
                rptSurNurse.DataSource = Nothing
                rptSurNurse.DataBind()
            End If
            rptSurNurse.DataSource = dtNurses
            rptSurNurse.DataBind()
        Catch ex As Exception
            _genFun.AddToLogFile("Method : " & MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Works the same way for anaesthetists, using PhysioTherapyDoctors with two empty arguments.
    ''' An empty result hides btnAnaestView.
    ''' </summary>
    Sub LoadAnaesthetists()
        Try
            Dim dtAnaesthetists As New DataTable
            Dim objAnaesthetists As New PhysiotherapyBLL
            dtAnaesthetists = objAnaesthetists.PhysioTherapyDoctors("", "")
            If dtAnaesthetists.Rows.Count > 0 Then
                rptrAnesthetists.DataSource = dtAnaesthetists
                rptrAnesthetists.DataBind()

            Else
                btnAnaestView.Visible = False
                rptrAnesthetists.DataSource = Nothing
                rptrAnesthetists.DataBind()
            End If
            rptrAnesthetists.DataSource = dtAnaesthetists
            rptrAnesthetists.DataBind()
        Catch ex As Exception
            _genFun.AddToLogFile("Method : " & MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Checks three required fields in order (procedure, procedure date, onset date) and stops at
    ''' the first empty one. On success it saves, reloads the saved record into the form, opens the
    ''' print dialog and clears the inputs. Every exit path re-registers the client scripts, because
    ''' the postback re-renders the page.
    ''' </summary>
    Protected Sub btnSave_ServerClick(sender As Object, e As System.EventArgs) Handles btnSave.ServerClick
        Try
            Dim objSurgSiteDetails As New SurgicalSiteInfectionBLL
            ' The work sits in the Else branch. Only a completely empty string fails, so a value
            ' of spaces passes this check.
            If Not txtProcedure.Value = String.Empty Then
            Else
                RunScript("ShowError('Warning','Enter surgical procedure');", True)
                RunScript("DateReset();", True)
                RunScript("Setwindow();", True)
                RunScript("SetMainWindow();", True)
                ' Exit Sub returns before FillSurgSiteInfectionDTO runs, so nothing is sent to the
                ' database for an incomplete form.
                Exit Sub
            End If
            If Not txtProDate.Value = String.Empty Then
            Else
                RunScript("ShowError('Warning','Enter date of procedure');", True)
                RunScript("DateReset();", True)
                RunScript("Setwindow();", True)
                RunScript("SetMainWindow();", True)
                Exit Sub
            End If
            If Not txtOnset.Value = String.Empty Then
            Else
                RunScript("ShowError('Warning','Enter date of onset of symptoms');", True)
                RunScript("DateReset();", True)
                RunScript("Setwindow();", True)
                RunScript("SetMainWindow();", True)
                Exit Sub
            End If
            ' Must run before the save call. If it throws, control jumps to the Catch below and
            ' the user sees the generic save error.
            FillSurgSiteInfectionDTO()
            Dim bSave As Boolean
            Dim RetVal As String = ""

            bSave = objSurgSiteDetails.SaveSurgicalSiteInfections(_surgicalsiteDTO)
            If bSave = True Then
                RunScript("ShowError('Info','Data Saved');", True)
                ' An empty hdnNewPageMode means no stored record was selected. The newest serial
                ' for this patient, IP number and doctor is then fetched and kept, so the reload
                ' below targets the record just saved.
                If hdnNewPageMode.Value = "" Then
                    RetVal = objSurgSiteDetails.LoadMaxSlno(Request("Pt_No"), Request("IpNo"), Request("DoCode"))
                    hdnNewPageMode.Value = RetVal
                End If
                ' Fills the form from the stored record selected by the serial, then the print
                ' dialog is requested against that loaded state.
                LoadPrevSurgicalSiteInfections(Request("Pt_No"), Request("IpNo"), Request("DoCode"), hdnNewPageMode.Value)
                _genFun.RunScript(Me, "ShowDialogforprint();", False)
                ' ClearControls leaves hdnNewPageMode, hidSurNo and hdnPageMode untouched. A later
                ' save from this page still carries the serial number set above.
                ClearControls()
            Else
                RunScript("ShowError('Error','Error while saving data');", True)
            End If
            ' Tabs, date pickers and window layout are set up again because the postback response
            ' rebuilt the page.
            RunScript("$('#tabs').tabs();Setwindow();", True)
            RunScript("DateReset();", True)
            RunScript("SetMainWindow();", True)
        Catch ex As Exception
            ' Errors from validation, DTO filling or the save call all end here. They are logged
            ' and reported as a save error without rethrowing.
            _genFun.AddToLogFile("Method : " & MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
            RunScript("ShowError('Error','Error while saving data');", True)
            RunScript("DateReset();", True)
            RunScript("SetMainWindow();", True)
        End Try
    End Sub
    ''' <summary>
    ''' The patient arguments are overwritten from the query string, so only NewPageMode comes from
    ''' the caller. Each returned row overwrites every field, so with several rows the form shows
    ''' the last one.
    ''' </summary>
    Sub LoadPrevSurgicalSiteInfections(PtNo As String, IpNo As String, DoCode As String, Optional NewPageMode As String = "")
        Try
            Dim dtTbl, dtSurg As New DataTable
            Dim objSurgicalSiteInfectionBll As New SurgicalSiteInfectionBLL
            Dim objSurg As New IPSurgeryRequestBLL
            DoCode = Request("DoCode")
            PtNo = Request("Pt_No")
            IpNo = Request("IpNo")
            dtTbl = objSurgicalSiteInfectionBll.LoadPrevSurgicalSiteInfections(PtNo, IpNo, DoCode, NewPageMode)
            dtSurg = objSurg.GetSurgeryNameByType("", "", Session("HoCode"), False, "")
            If dtTbl IsNot Nothing Then

                For Each dr As DataRow In dtTbl.Rows
                    ' Each DBNull column becomes an empty string, so the controls never receive
                    ' DBNull.
                    hidSurNo.Value = IIf(Not IsDBNull(dr("SIC_PDCODE")), dr("SIC_PDCODE"), "")
                    txtProcedure.Value = IIf(Not IsDBNull(dr("SRC_DESC")), dr("SRC_DESC"), "")
                    If Not IsDBNull(dr("SID_PDDATE")) Then
                        ' InvariantCulture fixes the AM/PM designator and separators.
                        ' FillSurgSiteInfectionDTO parses this same "dd/MM/yyyy hh:mm:ss tt"
                        ' pattern on save.
                        txtProDate.Value = CDate(dr("SID_PDDATE")).ToString("dd/MM/yyyy hh:mm:ss tt", System.Globalization.CultureInfo.InvariantCulture)
                    Else
                        txtProDate.Value = ""
                    End If
                    ' Reverses the save mapping: "S", "D" and "O" select indexes 0, 1 and 2. A
                    ' null or unknown code leaves the current selection as it was.
                    If Not IsDBNull(dr("SIC_EVENT")) Then
                        If dr("SIC_EVENT") = "S" Then
                            rdoEventDetails.SelectedValue = 0
                        ElseIf dr("SIC_EVENT") = "D" Then
                            rdoEventDetails.SelectedValue = 1
                        ElseIf dr("SIC_EVENT") = "O" Then
                            rdoEventDetails.SelectedValue = 2
                        End If
                    End If
                    ' AndAlso stops before the "Y" comparison when the column is DBNull. A null
                    ' flag therefore unticks the box instead of failing.
                    If Not IsDBNull(dr("SIC_DRAINAGE")) AndAlso dr("SIC_DRAINAGE") = "Y" Then
                        chkDrainage.Checked = True
                    Else
                        chkDrainage.Checked = False
                    End If
                    If Not IsDBNull(dr("SIC_PAIN")) AndAlso dr("SIC_PAIN") = "Y" Then
                        chkPain.Checked = True
                    Else
                        chkPain.Checked = False
                    End If
                    If Not IsDBNull(dr("SIC_LOCALIZED")) AndAlso dr("SIC_LOCALIZED") = "Y" Then
                        chkSwelling.Checked = True
                    Else
                        chkSwelling.Checked = False
                    End If
                    If Not IsDBNull(dr("SIC_REDNESS")) AndAlso dr("SIC_REDNESS") = "Y" Then
                        chkRedness.Checked = True
                    Else
                        chkRedness.Checked = False
                    End If
                    If Not IsDBNull(dr("SIC_FEVER")) AndAlso dr("SIC_FEVER") = "Y" Then
                        chkFever.Checked = True
                    Else
                        chkFever.Checked = False
                    End If
                    If Not IsDBNull(dr("SIC_INCISION")) AndAlso dr("SIC_INCISION") = "Y" Then
                        chkIncision.Checked = True
                    Else
                        chkIncision.Checked = False
                    End If
                    If Not IsDBNull(dr("SIC_WOUND")) AndAlso dr("SIC_WOUND") = "Y" Then
                        chkWound.Checked = True
                    Else
                        chkWound.Checked = False
                    End If
                    If Not IsDBNull(dr("SIC_ABSCESS")) AndAlso dr("SIC_ABSCESS") = "Y" Then
                        chkAbscess.Checked = True
                    Else
                        chkAbscess.Checked = False
                    End If
                    If Not IsDBNull(dr("SIC_HEPOTHERMIA")) AndAlso dr("SIC_HEPOTHERMIA") = "Y" Then
                        chkHepothermia.Checked = True
                    Else
                        chkHepothermia.Checked = False
                    End If
                    If Not IsDBNull(dr("SIC_POSITIVECULTURE")) AndAlso dr("SIC_POSITIVECULTURE") = "Y" Then
                        chkPosCulture.Checked = True
                    Else
                        chkPosCulture.Checked = False
                    End If
                    If Not IsDBNull(dr("SIC_POSITIVEBLOOD")) AndAlso dr("SIC_POSITIVEBLOOD") = "Y" Then
                        chkPosBlood.Checked = True
                    Else
                        chkPosBlood.Checked = False
                    End If
                    If Not IsDBNull(dr("SIC_BLOODCULTURENOTDONE")) AndAlso dr("SIC_BLOODCULTURENOTDONE") = "Y" Then
                        chkCultureNotDone.Checked = True
                    Else
                        chkCultureNotDone.Checked = False
                    End If
                    If Not IsDBNull(dr("SIC_ORGANISMSNOTDETECT")) AndAlso dr("SIC_ORGANISMSNOTDETECT") = "Y" Then
                        chkNOrgDetect.Checked = True
                    Else
                        chkNOrgDetect.Checked = False
                    End If
                    ' Reverses the save mapping: "A", "P" and "R" select indexes 0, 1 and 2.
                    If Not IsDBNull(dr("SIC_DETECT")) Then
                        If dr("SIC_DETECT") = "A" Then
                            rdoDetected.SelectedValue = 0
                        ElseIf dr("SIC_DETECT") = "P" Then
                            rdoDetected.SelectedValue = 1
                        ElseIf dr("SIC_DETECT") = "R" Then
                            rdoDetected.SelectedValue = 2
                        End If
                    End If
                    ' "E" selects index 0 and "G" selects index 1. Any other stored code leaves
                    ' the list unchanged.
                    If Not IsDBNull(dr("SIC_SURGERYTYPE")) Then
                        If dr("SIC_SURGERYTYPE") = "E" Then
                            rdoSurgeryType.SelectedValue = 0
                        ElseIf dr("SIC_SURGERYTYPE") = "G" Then
                            rdoSurgeryType.SelectedValue = 1
                        End If
                    End If

                    txtSurDuration.Value = IIf(Not IsDBNull(dr("SIC_SURGERYDURATION")), dr("SIC_SURGERYDURATION"), "")
                    txtRedo.Value = IIf(Not IsDBNull(dr("SIC_REDO")), dr("SIC_REDO"), "")
                    ' "Y" selects index 0 and "N" selects index 1, mirroring
                    ' FillSurgSiteInfectionDTO.
                    If Not IsDBNull(dr("SIC_PROSTHETICIMPLANT")) Then
                        If dr("SIC_PROSTHETICIMPLANT") = "Y" Then
                            rdoProstheticImplant.SelectedValue = 0
                        ElseIf dr("SIC_PROSTHETICIMPLANT") = "N" Then
                            rdoProstheticImplant.SelectedValue = 1
                        End If
                    End If
                    If Not IsDBNull(dr("SIC_MULTIPROCEDURES")) Then
                        If dr("SIC_MULTIPROCEDURES") = "Y" Then
                            rdoMultiSurgical.SelectedValue = 0
                        ElseIf dr("SIC_MULTIPROCEDURES") = "N" Then
                            rdoMultiSurgical.SelectedValue = 1
                        End If
                    End If

                    txtRiskDm.Value = IIf(Not IsDBNull(dr("SIC_RISKFACTORDM")), dr("SIC_RISKFACTORDM"), "")

                    txtGlycosylHb.Value = IIf(Not IsDBNull(dr("SIC_GLYCOSYLATEDHB")), dr("SIC_GLYCOSYLATEDHB"), "")

                    txtObesity.Value = IIf(Not IsDBNull(dr("SIC_OBESITY")), dr("SIC_OBESITY"), "")

                    txtAnemia.Value = IIf(Not IsDBNull(dr("SIC_ANEMIA")), dr("SIC_ANEMIA"), "")

                    txtInfection.Value = IIf(Not IsDBNull(dr("SIC_CONCURRENTINFECT")), dr("SIC_CONCURRENTINFECT"), "")

                    txtstay.Value = IIf(Not IsDBNull(dr("SIC_PREOPERATIVESTAY")), dr("SIC_PREOPERATIVESTAY"), "")

                    txtHairRemoval.Value = IIf(Not IsDBNull(dr("SIC_HAIRREMOVAL")), dr("SIC_HAIRREMOVAL"), "")

                    txtRoutine.Value = IIf(Not IsDBNull(dr("SIC_SURGERYROUTINE")), dr("SIC_SURGERYROUTINE"), "")

                    txtObstetrics.Value = IIf(Not IsDBNull(dr("SIC_OBSTETRICS")), dr("SIC_OBSTETRICS"), "")

                    txtAntibiotic.Value = IIf(Not IsDBNull(dr("SIC_ANTIPROPHYLAXIS")), dr("SIC_ANTIPROPHYLAXIS"), "")

                    txtProphylaxis.Value = IIf(Not IsDBNull(dr("SIC_PROPHYLAXISTIMING")), dr("SIC_PROPHYLAXISTIMING"), "")


                    ' The team lists go into InnerText, the same property that
                    ' FillSurgSiteInfectionDTO reads them from.
                    txtSurDoc.InnerText = IIf(Not IsDBNull(dr("SIC_SURGICALDOCTEAM")), dr("SIC_SURGICALDOCTEAM"), "")
                    txtSurNurse.InnerText = IIf(Not IsDBNull(dr("SIC_SURGICALNURSETEAM")), dr("SIC_SURGICALNURSETEAM"), "")
                    txtAnaesthetist.InnerText = IIf(Not IsDBNull(dr("SIC_ANAESTHESIATEAM")), dr("SIC_ANAESTHESIATEAM"), "")
                    ' A null onset date empties the box. On the next save, the required-field
                    ' check in btnSave_ServerClick then stops the save.
                    If Not IsDBNull(dr("SID_ONSETDATE")) Then
                        txtOnset.Value = CDate(dr("SID_ONSETDATE")).ToString("dd/MM/yyyy hh:mm:ss tt", System.Globalization.CultureInfo.InvariantCulture)

                    Else
                        txtOnset.Value = ""
                    End If

                    txtPatHistory.InnerText = IIf(Not IsDBNull(dr("SIC_PATIENTHISTORY")), dr("SIC_PATIENTHISTORY"), "")

                    txtAntibiogram.InnerText = IIf(Not IsDBNull(dr("SIC_ANTIBIOGRAM")), dr("SIC_ANTIBIOGRAM"), "")
                    txtReadmission.InnerText = IIf(Not IsDBNull(dr("SIC_READMISSION")), dr("SIC_READMISSION"), "")
                    txtPatOutcome.InnerText = IIf(Not IsDBNull(dr("SIC_PATIENTOUTCOME")), dr("SIC_PATIENTOUTCOME"), "")
                Next

            End If
        Catch ex As Exception
            _genFun.AddToLogFile("Method : " & MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' A page method that client script can call without a postback. Because it is Shared and has
    ''' no page instance, it reads the hospital code through HttpContext. The caller's text is
    ''' passed as the second filter. It has no Try block, so any error goes back to the client call.
    ''' </summary>
    <System.Web.Services.WebMethod(EnableSession:=True)>
    Public Shared Function GetSurgeryNames(ByVal text As String) As List(Of String())
        Dim dtSurg As DataTable = New IPSurgeryRequestBLL().GetSurgeryNameByType("", text, HttpContext.Current.Session("HoCode"), False, "")
        ' Each surgery row becomes a two-element array holding SRC_CODE first and SRC_DESC second.
        ' The list is serialised to JSON for the caller.
        Return dtSurg.Rows.Cast(Of DataRow)().Select(Function(dr) New String() {dr("SRC_CODE"), dr("SRC_DESC")}).ToList()
    End Function

    ''' <summary>
    ''' Makes the same BLL call as LoadPrevSurgicalSiteInfections but with an empty NewPageMode. The
    ''' whole table is bound to the RptItemDetails repeater instead of being copied into the form.
    ''' </summary>
    Sub BindValues(PtNo As String, IpNo As String, DoCode As String)
        Try
            Dim dtTbl As New DataTable
            Dim objSurgicalSiteInfectionBll As New SurgicalSiteInfectionBLL()
            dtTbl = objSurgicalSiteInfectionBll.LoadPrevSurgicalSiteInfections(PtNo, IpNo, DoCode, "")
            If dtTbl IsNot Nothing Then
                RptItemDetails.DataSource = dtTbl
                RptItemDetails.DataBind()
            End If
            ' Pagination is set up again because the repeater content has just been rebound.
            _genFun.RunScript(Me, "SetPagination();", False)
        Catch ex As Exception
            _genFun.AddToLogFile("Method : " & MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Shows the list of earlier records and switches the client from the entry tabs to the list
    ''' window.
    ''' </summary>
    Protected Sub btnView_Click(sender As Object, e As System.EventArgs) Handles btnView.Click
        Try
            BindValues(Request("Pt_No"), Request("IpNo"), Request("DoCode"))
            ' The repeater is made visible only when the button text matches "View Previous"
            ' exactly.
            If btnView.Text = "View Previous" Then
                RptItemDetails.Visible = True
            End If
            RunScript("$('#tabs').hide();", True)
            RunScript("$('#tabs').tabs();Setwindow();", True)
            RunScript("SetPrevWindow();", True)
        Catch ex As Exception
            _genFun.AddToLogFile("Method : " & MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Handles the row buttons of the earlier-records list. Only the "ViewRow" command is acted on;
    ''' any other command name does nothing.
    ''' </summary>
    Protected Sub RptItemDetails_ItemCommand(source As Object, e As System.Web.UI.WebControls.RepeaterCommandEventArgs) Handles RptItemDetails.ItemCommand
        Try
            Dim ReqSlno As String

            Select Case e.CommandName
                Case "ViewRow"
                    ' The row's hidden field holds the record serial. If the control is missing,
                    ' the property access throws, and the error is logged below.
                    ReqSlno = DirectCast(e.Item.FindControl("hidReqSlNo"), HtmlInputHidden).Value
                    ' Storing the serial here means btnSave_ServerClick skips LoadMaxSlno and
                    ' passes this serial in NewPageMode.
                    hdnNewPageMode.Value = ReqSlno
                    LoadPrevSurgicalSiteInfections(Request("Pt_No"), Request("IpNo"), Request("DoCode"), ReqSlno)
                    RunScript("SetMainWindow();Setwindow();", True)
                    RunScript("DateReset();", True)
            End Select
        Catch ex As Exception
            _genFun.AddToLogFile("Method : " & MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Empties the form and restores the entry tabs hidden by btnView_Click. Hidden identifiers
    ''' such as hdnNewPageMode are kept.
    ''' </summary>
    Protected Sub btClose_ServerClick(sender As Object, e As System.EventArgs) Handles btClose.ServerClick
        ClearControls()
        RunScript("$('#tabs').show();", True)
        RunScript("SetMainWindow();", True)
        RunScript("DateReset();", True)
        RunScript("$('#tabs').tabs();Setwindow();", True)
    End Sub

    ''' <summary>
    ''' Resets every visible input to empty, unticked or unselected. Cleared radio lists leave their
    ''' DTO codes unassigned on the next FillSurgSiteInfectionDTO. hidSurNo, hdnPageMode and
    ''' hdnNewPageMode are not touched.
    ''' </summary>
    Sub ClearControls()
        txtProcedure.Value = ""
        txtProDate.Value = ""
        rdoEventDetails.ClearSelection()
        chkDrainage.Checked = False
        chkPain.Checked = False
        chkSwelling.Checked = False
        chkRedness.Checked = False
        chkFever.Checked = False
        chkIncision.Checked = False
        chkWound.Checked = False
        chkAbscess.Checked = False
        chkHepothermia.Checked = False
        chkPosCulture.Checked = False
        chkPosBlood.Checked = False
        chkCultureNotDone.Checked = False
        chkNOrgDetect.Checked = False
        rdoDetected.ClearSelection()
        rdoSurgeryType.ClearSelection()

        txtSurDuration.Value = ""
        txtRedo.Value = ""
        rdoProstheticImplant.ClearSelection()
        rdoMultiSurgical.ClearSelection()
        txtRiskDm.Value = ""
        txtGlycosylHb.Value = ""
        txtObesity.Value = ""
        txtAnemia.Value = ""
        txtInfection.Value = ""
        txtstay.Value = ""
        txtHairRemoval.Value = ""
        txtRoutine.Value = ""
        txtObstetrics.Value = ""
        txtAntibiotic.Value = ""
        txtProphylaxis.Value = ""
        txtSurDoc.InnerText = ""
        txtSurNurse.InnerText = ""
        txtAnaesthetist.InnerText = ""
        txtOnset.Value = ""
        txtPatHistory.InnerText = ""
        txtAntibiogram.InnerText = ""
        txtReadmission.InnerText = ""
        txtPatOutcome.InnerText = ""
    End Sub
End Class
