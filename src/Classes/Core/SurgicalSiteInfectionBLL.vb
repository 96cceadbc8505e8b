Imports System.Data
Imports System.Reflection
Imports Cylaza.Sysatro.CAS.Domain

Namespace Cylaza.Sysatro.CAS.Core
    Public Class SurgicalSiteInfectionBLL
        Private Const Columns As String = "sic_mhcode,sic_docode,sic_uscode,sic_ptno,sic_ipno,sic_pdcode,sid_pddate,sic_event," &
            "sic_drainage,sic_pain,sic_localized,sic_redness,sic_fever,sic_incision,sic_wound,sic_abscess,sic_hepothermia," &
            "sic_positiveculture,sic_positiveblood,sic_bloodculturenotdone,sic_organismsnotdetect,sic_detect,sic_surgerytype," &
            "sic_surgeryduration,sic_redo,sic_prostheticimplant,sic_multiprocedures,sic_pagemode,sic_riskfactordm," &
            "sic_glycosylatedhb,sic_obesity,sic_anemia,sic_concurrentinfect,sic_preoperativestay,sic_hairremoval," &
            "sic_surgeryroutine,sic_obstetrics,sic_antiprophylaxis,sic_prophylaxistiming,sic_surgicaldocteam," &
            "sic_surgicalnurseteam,sic_anaesthesiateam,sid_onsetdate,sic_patienthistory,sic_antibiogram,sic_readmission," &
            "sic_patientoutcome"

        ' Inserts a record when dto.NewPageMode is empty, else updates record number NewPageMode.
        Public Function SaveSurgicalSiteInfections(ByVal dto As SurgicalSiteDto) As Boolean
            Try
                With dto
                    ' Same order as Columns; adding a field means adding it in both places at the
                    ' same position.
                    Dim values As New List(Of Object) From {.Mhcode, .Docode, .Uscode, .Ptno, .Ipno, .SurPdCode, .ProcDate, .EventDet,
                        .SpecDrainage, .SpecPain, .SpecLocalized, .SpecRedness, .SpecFever, .SpecIncision, .SpecWound, .SpecAbscess,
                        .SpecHepothermia, .LabPositive, .LabPosBlood, .LabBlood, .LabOrganisms, .DetectDet, .SurType, .SurDuration,
                        .Redo, .Prosthetic, .MultiProcedures, .PageMode, .RiskDM, .RiskGlycos, .Obesity, .Anemia, .ConInfect,
                        .Longstay, .HairRemoval, .SurgeryRoutine, .Obstetrics, .AntibioticGiven, .Prophylaxis, .SurgicalDocTeam,
                        .SurgicalNurseTeam, .AnaesTeam, .OnsetDate, .PatHistory, .Antibiogram, .Readmission, .PatientOutcome}
                    Dim cols() As String = Columns.Split(","c)
                    Dim sql As String
                    If .NewPageMode = "" Then
                        ' The insert reads VALUES (@p0,@p1,...,@p46), one placeholder per column.
                        sql = "INSERT INTO surgical_site_infection (" & Columns & ") VALUES (" &
                            String.Join(",", cols.Select(Function(c, i) "@p" & i)) & ")"
                    Else
                        ' The update reads sic_mhcode=@p0,...,sic_patientoutcome=@p46, and the key
                        ' is @p47 because cols.Length is 47. The value for @p47 is appended on the
                        ' next line.
                        sql = "UPDATE surgical_site_infection SET " & String.Join(",", cols.Select(Function(c, i) c & "=@p" & i)) &
                            " WHERE sin_slno = @p" & cols.Length
                        ' A non-numeric NewPageMode throws here; the error is logged below and
                        ' False is returned.
                        values.Add(CInt(.NewPageMode))
                    End If
                    ' True only when exactly one row was inserted or updated. An update whose
                    ' number matches no row gives False without an exception.
                    Return DataAccess.Execute(sql, values.ToArray()) = 1
                End With
            Catch ex As Exception
                Dim gen As New GenFunction
                ' The message carries the method name, and the full exception text goes in through
                ' ex.
                gen.AddToLogFile("Method : " & MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message, ex, "", "")
                ' Callers get False both for an exception and for a save that touched no single
                ' row.
                Return False
            End Try
        End Function

        ' The highest record number of the admission ("" when it has none).
        Public Function LoadMaxSlno(ByVal PtNo As String, ByVal IpNo As String, ByVal DoCode As String) As String
            ' MAX over no rows is NULL, and COALESCE turns that into ''. The aggregate always
            ' yields one row, so Rows(0)(0) exists.
            Return DataAccess.GetTable("SELECT COALESCE(MAX(sin_slno)::text, '') FROM surgical_site_infection" &
                                       " WHERE sic_ptno = @p0 AND sic_ipno = @p1 AND sic_docode = @p2", PtNo, IpNo, DoCode).Rows(0)(0)
        End Function

        ' The admission's records, oldest first, with the procedure's name; only record slno when given.
        Public Function LoadPrevSurgicalSiteInfections(ByVal PtNo As String, ByVal IpNo As String, ByVal DoCode As String,
                                                       ByVal slno As String) As DataTable
            ' The LEFT JOIN keeps records whose procedure code has no surgery of the same
            ' hospital; src_desc is then null. slno is compared as text, and '' skips that filter.
            Return DataAccess.GetTable("SELECT s.*, m.src_desc FROM surgical_site_infection s LEFT JOIN surgery_master m" &
                                       " ON m.src_code = s.sic_pdcode AND m.ho_code = s.sic_mhcode" &
                                       " WHERE s.sic_ptno = @p0 AND s.sic_ipno = @p1 AND s.sic_docode = @p2" &
                                       " AND (@p3 = '' OR s.sin_slno::text = @p3) ORDER BY s.sin_slno", PtNo, IpNo, DoCode, slno)
        End Function
    End Class
End Namespace
