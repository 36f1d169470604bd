Imports System.Configuration
Imports Npgsql

Namespace Cylaza.Sysatro.CAS.Domain

    ' The database of the domain classes: PostgreSQL, named by the connection string "CAS".
    Friend Module Db

        Public Function Connect() As NpgsqlConnection
            Dim conn As New NpgsqlConnection(ConfigurationManager.ConnectionStrings("CAS").ConnectionString)
            conn.Open()
            Return conn
        End Function

        ' Makes a command; values go in as @p0, @p1, ... in the order given.
        Public Function Command(ByVal conn As NpgsqlConnection, ByVal sql As String, ByVal ParamArray values() As Object) As NpgsqlCommand
            Dim cmd As New NpgsqlCommand(sql, conn)
            For i As Integer = 0 To values.Length - 1
                cmd.Parameters.AddWithValue("p" & i, If(values(i), DBNull.Value))
            Next
            Return cmd
        End Function

        Public Function Query(ByVal sql As String, ByVal ParamArray values() As Object) As DataTable
            Dim dt As New DataTable
            Using conn As NpgsqlConnection = Connect()
                Using reader As NpgsqlDataReader = Command(conn, sql, values).ExecuteReader
                    dt.Load(reader)
                End Using
            End Using
            Return dt
        End Function

    End Module

End Namespace
