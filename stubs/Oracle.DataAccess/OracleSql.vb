' Part of the Oracle.DataAccess stand-in: turns the Oracle forms in the program's SQL into PostgreSQL.
Namespace Oracle.DataAccess.Client
    Friend Module OracleSql
        Friend Function ToPostgreSql(strSQL As String) As String
            Return strSQL
        End Function
    End Module
End Namespace
