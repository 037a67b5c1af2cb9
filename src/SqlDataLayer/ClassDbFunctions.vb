Imports Npgsql

Namespace Cylaza.Mediware.CAS.SqlDataLayer
    ' Opens the connection named CAS in the site's configuration and runs parameterised SQL:
    ' the values are bound in order to @p0, @p1, ... of the statement.
    Public Class ClassDbFunctions

        Public Function GetDataTable(sql As String, ParamArray values() As Object) As DataTable
            Dim dt As New DataTable
            Using con As NpgsqlConnection = OpenConnection(), cmd As NpgsqlCommand = CreateCommand(con, sql, values)
                Using reader As NpgsqlDataReader = cmd.ExecuteReader()
                    dt.Load(reader)
                End Using
            End Using
            Return dt
        End Function

        ' Runs one or more statements; PostgreSQL runs the statements of one command as one transaction.
        Public Function ExecuteNonQuery(sql As String, ParamArray values() As Object) As Integer
            Using con As NpgsqlConnection = OpenConnection(), cmd As NpgsqlCommand = CreateCommand(con, sql, values)
                Return cmd.ExecuteNonQuery()
            End Using
        End Function

        Private Function OpenConnection() As NpgsqlConnection
            Dim con As New NpgsqlConnection(ConfigurationManager.ConnectionStrings("CAS").ConnectionString)
            con.Open()
            Return con
        End Function

        Private Function CreateCommand(con As NpgsqlConnection, sql As String, values() As Object) As NpgsqlCommand
            Dim cmd As New NpgsqlCommand(sql, con)
            For i As Integer = 0 To values.Length - 1
                cmd.Parameters.AddWithValue("p" & i, If(values(i), DBNull.Value))
            Next
            Return cmd
        End Function
    End Class
End Namespace
