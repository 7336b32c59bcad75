' Stand-in for Oracle.DataAccess.Client.OracleConnection (ODP.NET): a connection to the PostgreSQL
' server that replaces Oracle, handed on to Npgsql.
Imports Npgsql

Namespace Oracle.DataAccess.Client
    ''' <summary>
    ''' Unlike ODP.NET's OracleConnection, this stub has no Dispose, so only Close ends the Npgsql
    ''' connection.
    ''' </summary>
    Public Class OracleConnection
        Friend ReadOnly Connection As NpgsqlConnection
        Friend Transaction As OracleTransaction

        Public Sub New()
            Connection = New NpgsqlConnection()
        End Sub

        Public Property ConnectionString As String
            Get
                Return Connection.ConnectionString
            End Get
            Set(value As String)
                Connection.ConnectionString = value
            End Set
        End Property

        Public ReadOnly Property State As ConnectionState
            Get
                Return Connection.State
            End Get
        End Property

        Public Sub Open()
            Connection.Open()
        End Sub

        Public Sub Close()
            Connection.Close()
        End Sub

        Public Function CreateCommand() As OracleCommand
            Return New OracleCommand(Me)
        End Function

        Public Function BeginTransaction() As OracleTransaction
            Transaction = New OracleTransaction(Me, Connection.BeginTransaction())
            Return Transaction
        End Function
    End Class
End Namespace
