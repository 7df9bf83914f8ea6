Namespace Cylaza.Mediware.CAS.Domain

    'Runs the data layer's SQL on the EMR database (connection string "EMR" in web.config); the values are the parameters @p0, @p1, ...
    Friend Module DataAccess

        Private Function NewCommand(ByVal Con As Npgsql.NpgsqlConnection, ByVal Sql As String, ByVal Values() As Object) As Npgsql.NpgsqlCommand
            Dim cmd As New Npgsql.NpgsqlCommand(Sql, Con)
            For i As Integer = 0 To Values.Length - 1
                cmd.Parameters.AddWithValue("p" & i, If(Values(i), DBNull.Value))
            Next
            Return cmd
        End Function

        Private Function Connect() As Npgsql.NpgsqlConnection
            ' Each call opens its own connection from the EMR connection string, and the callers'
            ' Using blocks close it.
            Dim con As New Npgsql.NpgsqlConnection(ConfigurationManager.ConnectionStrings("EMR").ConnectionString)
            con.Open()
            Return con
        End Function

        Friend Function GetTable(ByVal Sql As String, ByVal ParamArray Values() As Object) As DataTable
            Dim dt As New DataTable
            ' The reader is loaded fully into the table before the connection closes, so the
            ' returned table stays usable afterwards.
            Using con As Npgsql.NpgsqlConnection = Connect(), cmd As Npgsql.NpgsqlCommand = NewCommand(con, Sql, Values)
                dt.Load(cmd.ExecuteReader())
            End Using
            Return dt
        End Function

        'Returns the number of rows that Sql changed
        Friend Function Execute(ByVal Sql As String, ByVal ParamArray Values() As Object) As Integer
            ' Returning ExecuteNonQuery's count lets callers treat zero changed rows as a failed
            ' save or delete.
            Using con As Npgsql.NpgsqlConnection = Connect(), cmd As Npgsql.NpgsqlCommand = NewCommand(con, Sql, Values)
                Return cmd.ExecuteNonQuery()
            End Using
        End Function

    End Module

End Namespace
