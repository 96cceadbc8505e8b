Imports System.Data

Namespace Cylaza.Sysatro.CAS.Core
    Public Class PhysioBLL
        ' Doctors of the hospital HoCode; DoCode narrows to one doctor ("" = any).
        Public Function GetDoctors(ByVal HoCode As String, ByVal DoCode As String) As DataTable
            Return DataAccess.GetTable("SELECT do_code, doc_name FROM doctor_master WHERE (@p0 = '' OR ho_code = @p0)" &
                                       " AND (@p1 = '' OR do_code = @p1) ORDER BY doc_name", HoCode, DoCode)
        End Function
    End Class
End Namespace
