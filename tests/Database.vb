Imports MySqlConnector

''' <summary>
''' The tests' database (itsdb_test): runs the tests' own statements to fill it.
''' </summary>
Public Module Database

    ''' <summary>Runs a statement with parameters @p0, @p1, ...</summary>
    Public Sub Execute(ByVal strSql As String, ParamArray values As Object())
        Using con As New MySqlConnection(System.Configuration.ConfigurationManager.ConnectionStrings("ItsDB").ConnectionString)
            con.Open()
            Using cmd As New MySqlCommand(strSql, con)
                For i As Integer = 0 To values.Length - 1
                    cmd.Parameters.AddWithValue("@p" & i, values(i))
                Next
                cmd.ExecuteNonQuery()
            End Using
        End Using
    End Sub

End Module
