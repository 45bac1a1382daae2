Namespace Cylaza.Mediware.CAS.Core
    Friend Class DataAccess
        Public Shared Function Connect() As Npgsql.NpgsqlConnection
            ' Reads the "DBConnection" connection string from the application config and returns
            ' the connection already open. The caller owns it and must dispose it, as GetTable
            ' does with Using.
            Dim objCon As New Npgsql.NpgsqlConnection(System.Configuration.ConfigurationManager.ConnectionStrings("DBConnection").ConnectionString)
            objCon.Open()
            Return objCon
        End Function

        ' The values become the parameters @p0, @p1, ... in order.
        Public Shared Function Command(ByVal objCon As Npgsql.NpgsqlConnection, ByVal sql As String, ByVal ParamArray values() As Object) As Npgsql.NpgsqlCommand
            Dim objCmd As New Npgsql.NpgsqlCommand(sql, objCon)
            For i As Integer = 0 To values.Length - 1
                ' Each value is bound as p0, p1, … by its position, and a Nothing value is sent as
                ' DBNull.Value so it binds as SQL NULL. For example, Command(con, sql, "A",
                ' Nothing) binds p0 to "A" and p1 to NULL.
                objCmd.Parameters.AddWithValue("p" & i, If(values(i), DBNull.Value))
            Next
            Return objCmd
        End Function

        Public Shared Function GetTable(ByVal sql As String, ByVal ParamArray values() As Object) As DataTable
            Dim objTable As New DataTable
            ' Each call opens and disposes its own connection together with the adapter, so
            ' GetTable never joins a caller's transaction. The SQL text may hold several
            ' statements, which the tests' schema load relies on.
            Using objCon = Connect(), objAdapter As New Npgsql.NpgsqlDataAdapter(Command(objCon, sql, values))
                objAdapter.Fill(objTable)
            End Using
            Return objTable
        End Function
    End Class
End Namespace
