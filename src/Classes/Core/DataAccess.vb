Imports System.Configuration
Imports System.Data
Imports Npgsql

Namespace Cylaza.Sysatro.CAS.Core
    ' Opens the connection of web.config and runs one statement; values go in as @p0, @p1, ...
    Friend Class DataAccess
        Private Shared Function NewCommand(ByVal sql As String, ByVal values() As Object) As NpgsqlCommand
            Dim cmd As New NpgsqlCommand(sql, New NpgsqlConnection(ConfigurationManager.ConnectionStrings("CAS").ConnectionString))
            For i As Integer = 0 To values.Length - 1
                ' Nothing is swapped for DBNull.Value so that a missing argument goes to the
                ' database as SQL NULL.
                cmd.Parameters.AddWithValue("p" & i, If(values(i), DBNull.Value))
            Next
            Return cmd
        End Function

        Public Shared Function GetTable(ByVal sql As String, ByVal ParamArray values() As Object) As DataTable
            Dim dt As New DataTable
            ' The connection is listed in Using only so that it gets disposed. It is never opened
            ' here, because DataAdapter.Fill opens a closed connection and closes it again itself.
            Using cmd As NpgsqlCommand = NewCommand(sql, values), conn As NpgsqlConnection = cmd.Connection, da As New NpgsqlDataAdapter(cmd)
                da.Fill(dt)
            End Using
            Return dt
        End Function

        Public Shared Function Execute(ByVal sql As String, ByVal ParamArray values() As Object) As Integer
            Using cmd As NpgsqlCommand = NewCommand(sql, values), conn As NpgsqlConnection = cmd.Connection
                ' ExecuteNonQuery needs an open connection, unlike Fill.
                conn.Open()
                ' The affected-row count goes back unchanged; SaveSurgicalSiteInfections treats
                ' only 1 as success.
                Return cmd.ExecuteNonQuery()
            End Using
        End Function
    End Class
End Namespace
