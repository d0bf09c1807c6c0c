Public Class SmokeTests
    <Fact>
    Public Sub DatabaseIsReachable()
        Using c As New Npgsql.NpgsqlConnection(TestDb.ConnectionString)
            c.Open()
            Using cmd As New Npgsql.NpgsqlCommand("select 1+1", c)
                Assert.Equal(2, CInt(cmd.ExecuteScalar()))
            End Using
        End Using
    End Sub
End Class
