' Stand-in for Oracle.DataAccess.Client.OracleCommand (ODP.NET), handed on to Npgsql. The SQL is
' run on PostgreSQL; the Oracle forms it holds are turned into PostgreSQL by OracleSql.
Imports Npgsql

Namespace Oracle.DataAccess.Client
    Public Class OracleCommand
        Implements IDisposable

        Private ReadOnly mobjConnection As OracleConnection
        Private ReadOnly mobjCommand As NpgsqlCommand
        Private mstrCommandText As String = ""

        Friend Sub New(connection As OracleConnection)
            mobjConnection = connection
            mobjCommand = connection.Connection.CreateCommand()
            Parameters = New OracleParameterCollection(mobjCommand)
        End Sub

        Public Property CommandType As CommandType
        Public Property BindByName As Boolean
        Public ReadOnly Property Parameters As OracleParameterCollection

        Public Property CommandText As String
            Get
                Return mstrCommandText
            End Get
            Set(value As String)
                mstrCommandText = value
            End Set
        End Property

        Private Function Prepare() As NpgsqlCommand
            mobjCommand.CommandText = OracleSql.ToPostgreSql(mstrCommandText)
            If mobjConnection.Transaction IsNot Nothing Then mobjCommand.Transaction = mobjConnection.Transaction.Transaction
            Return mobjCommand
        End Function

        Public Function ExecuteReader() As OracleDataReader
            Return New OracleDataReader(Prepare().ExecuteReader())
        End Function

        Public Function ExecuteNonQuery() As Integer
            Return Prepare().ExecuteNonQuery()
        End Function

        Public Function ExecuteScalar() As Object
            Return Prepare().ExecuteScalar()
        End Function

        ''' <summary>Fills the given table with the rows of the query (its columns are kept where they exist).</summary>
        Public Function Fill(dtb As DataTable) As Integer
            Using rdr = Prepare().ExecuteReader()
                Dim intCount As Integer = dtb.Rows.Count
                dtb.Load(rdr, LoadOption.OverwriteChanges)
                Return dtb.Rows.Count - intCount
            End Using
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            mobjCommand.Dispose()
        End Sub
    End Class
End Namespace
