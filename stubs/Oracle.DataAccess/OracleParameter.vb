' Stand-in for Oracle.DataAccess.Client.OracleParameter (ODP.NET), handed on to Npgsql.
Imports Npgsql
Imports NpgsqlTypes

Namespace Oracle.DataAccess.Client
    Public Class OracleParameter
        Friend ReadOnly Parameter As NpgsqlParameter

        Public Sub New(name As String, type As OracleDbType)
            Parameter = New NpgsqlParameter(name, ToNpgsqlType(type))
        End Sub

        Public Property Value As Object
            Get
                Return Parameter.Value
            End Get
            Set(value As Object)
                Parameter.Value = If(value, DBNull.Value)
            End Set
        End Property

        Private Shared Function ToNpgsqlType(type As OracleDbType) As NpgsqlDbType
            Select Case type
                Case OracleDbType.Int32 : Return NpgsqlDbType.Integer
                Case OracleDbType.Int64 : Return NpgsqlDbType.Bigint
                Case OracleDbType.Decimal : Return NpgsqlDbType.Numeric
                Case Else : Return NpgsqlDbType.Varchar
            End Select
        End Function
    End Class
End Namespace
