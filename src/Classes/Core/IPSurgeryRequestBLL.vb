Imports System.Data

Namespace Cylaza.Sysatro.CAS.Core
    Public Class IPSurgeryRequestBLL
        ' Surgeries of the hospital, narrowed by type, by a part of the name and by code ("" = any).
        Public Function GetSurgeryNameByType(ByVal SurType As String, ByVal SurName As String, ByVal HoCode As String,
                                             ByVal Flag As Boolean, ByVal SurCode As String) As DataTable
            Return DataAccess.GetTable("SELECT src_code, src_desc FROM surgery_master WHERE ho_code = @p0" &
                                       " AND (@p1 = '' OR src_type = @p1) AND src_desc ILIKE '%' || @p2 || '%'" &
                                       " AND (@p3 = '' OR src_code = @p3) ORDER BY src_desc", HoCode, SurType, SurName, SurCode)
        End Function
    End Class
End Namespace
