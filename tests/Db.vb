Imports System.IO
Imports Npgsql

' The site's database: made anew from the schema and the sample data before each test, and read back.
Public Module Db
    Private ReadOnly ConnectionString As String = Configuration.ConfigurationManager.ConnectionStrings("CAS").ConnectionString

    Public Sub Reset()
        Dim folder As String = AppDomain.CurrentDomain.BaseDirectory
        Execute(File.ReadAllText(Path.Combine(folder, "schema.sql")) & File.ReadAllText(Path.Combine(folder, "sample-data.sql")))
    End Sub

    Public Sub Execute(sql As String)
        Using con As New NpgsqlConnection(ConnectionString), cmd As New NpgsqlCommand(sql, con)
            con.Open()
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    ' The first column of the rows, each as text ("" for null), joined by "|".
    Public Function Scalar(sql As String) As String
        Dim values As New List(Of String)
        Using con As New NpgsqlConnection(ConnectionString), cmd As New NpgsqlCommand(sql, con)
            con.Open()
            Using reader As NpgsqlDataReader = cmd.ExecuteReader()
                While reader.Read()
                    values.Add(If(reader.IsDBNull(0), "", Convert.ToString(reader.GetValue(0), Globalization.CultureInfo.InvariantCulture)))
                End While
            End Using
        End Using
        Return String.Join("|", values)
    End Function
End Module
