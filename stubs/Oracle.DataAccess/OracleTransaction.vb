' Stand-in for Oracle.DataAccess.Client.OracleTransaction (ODP.NET), handed on to Npgsql.
Imports Npgsql

Namespace Oracle.DataAccess.Client
    Public Class OracleTransaction
        Private ReadOnly mobjConnection As OracleConnection
        Friend ReadOnly Transaction As NpgsqlTransaction

        Friend Sub New(connection As OracleConnection, transaction As NpgsqlTransaction)
            mobjConnection = connection
            Me.Transaction = transaction
        End Sub

        Public Sub Commit()
            Transaction.Commit()
            mobjConnection.Transaction = Nothing
        End Sub

        Public Sub Rollback()
            ' Unlike ODP.NET, which throws, Rollback on a completed transaction does nothing here.
            If Transaction.Connection Is Nothing Then Return
            Transaction.Rollback()
            mobjConnection.Transaction = Nothing
        End Sub
    End Class
End Namespace
