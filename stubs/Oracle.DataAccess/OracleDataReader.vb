' Stand-in for Oracle.DataAccess.Client.OracleDataReader (ODP.NET), handed on to Npgsql.
Imports Npgsql

Namespace Oracle.DataAccess.Client
    ''' <summary>
    ''' Unlike ODP.NET's reader, this one has no Close, FieldCount or typed getters.
    ''' </summary>
    Public Class OracleDataReader
        Implements IDisposable

        Friend ReadOnly Reader As NpgsqlDataReader

        Friend Sub New(reader As NpgsqlDataReader)
            Me.Reader = reader
        End Sub

        Public Function Read() As Boolean
            Return Reader.Read()
        End Function

        Default Public ReadOnly Property Item(i As Integer) As Object
            Get
                Return Reader.GetValue(i)
            End Get
        End Property

        Default Public ReadOnly Property Item(name As String) As Object
            Get
                Return Reader.GetValue(Reader.GetOrdinal(name))
            End Get
        End Property

        Public Sub Dispose() Implements IDisposable.Dispose
            Reader.Dispose()
        End Sub
    End Class
End Namespace
