Imports System.Data

Namespace Cylaza.Sysatro.CAS.Core
    Public Class NurseStationBLL
        ''' <summary>
        ''' All nurses sorted by name, with no hospital filter.
        ''' </summary>
        Public Function GetNursesList() As DataTable
            Return DataAccess.GetTable("SELECT nr_slno, nr_name FROM nurse_master ORDER BY nr_name")
        End Function
    End Class
End Namespace
