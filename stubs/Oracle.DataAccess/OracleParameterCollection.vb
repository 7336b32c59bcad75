' Stand-in for Oracle.DataAccess.Client.OracleParameterCollection (ODP.NET), handed on to Npgsql.
Imports Npgsql

Namespace Oracle.DataAccess.Client
    Public Class OracleParameterCollection
        Private ReadOnly mobjCommand As NpgsqlCommand

        Friend Sub New(command As NpgsqlCommand)
            mobjCommand = command
        End Sub

        ''' <summary>
        ''' Unlike ODP.NET, this stub has only this Add overload.
        ''' </summary>
        Public Function Add(name As String, type As OracleDbType) As OracleParameter
            Dim prm As New OracleParameter(name, type)
            mobjCommand.Parameters.Add(prm.Parameter)
            Return prm
        End Function
    End Class
End Namespace
