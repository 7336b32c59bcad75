' Stand-in for Oracle.DataAccess.Client.OracleDbType (ODP.NET): the parameter types the callers name.
Namespace Oracle.DataAccess.Client
    Public Enum OracleDbType
        Int32 = 0
        Int64 = 1
        [Decimal] = 2
        Varchar2 = 3
    End Enum
End Namespace
