Imports System.Data

Namespace Cylaza.Sysatro.CAS.Core
    Public Class PhysiotherapyBLL
        ' Doctors as PhysioBLL.GetDoctors gives them ("", "" = every doctor).
        Public Function PhysioTherapyDoctors(ByVal HoCode As String, ByVal DoCode As String) As DataTable
            Return New PhysioBLL().GetDoctors(HoCode, DoCode)
        End Function
    End Class
End Namespace
