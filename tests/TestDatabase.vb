''' <summary>Writes the rows that the tests read back, on the application's TestDB connection.</summary>
Friend Module TestDatabase

    Friend Sub Execute(ByVal Sql As String, ParamArray Values() As Object)
        ' Reads TestDB from the test host's own configuration; without that entry the lookup gives
        ' Nothing and this line throws.
        Dim lcConnection As String = System.Configuration.ConfigurationManager.ConnectionStrings("TestDB").ConnectionString
        Using loConnection As New Npgsql.NpgsqlConnection(lcConnection), loCommand As New Npgsql.NpgsqlCommand(Sql, loConnection)
            For lnIndex As Integer = 0 To Values.Length - 1
                ' Values bind by position to p0, p1 and so on, so the SQL names the first value
                ' @p0.
                loCommand.Parameters.AddWithValue("p" & lnIndex, Values(lnIndex))
            Next
            loConnection.Open()
            loCommand.ExecuteNonQuery()
        End Using
    End Sub

End Module
