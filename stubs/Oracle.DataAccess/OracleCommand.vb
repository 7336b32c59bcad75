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

        ''' <summary>Fills the table with the rows of the query: a table without columns takes the
        ''' query's columns; one with columns takes the values in column order (a row with the key
        ''' of an existing row replaces it). Returns the number of rows read.</summary>
        Public Function Fill(dtb As DataTable) As Integer
            Using rdr = Prepare().ExecuteReader()
                If dtb.Columns.Count = 0 Then
                    dtb.Load(rdr)
                    Return dtb.Rows.Count
                End If
                Dim intCount As Integer = 0
                dtb.BeginLoadData()
                While rdr.Read()
                    Dim values(dtb.Columns.Count - 1) As Object
                    For i = 0 To Math.Min(values.Length, rdr.FieldCount) - 1
                        values(i) = rdr.GetValue(i)
                    Next
                    dtb.LoadDataRow(values, True)
                    intCount += 1
                End While
                dtb.EndLoadData()
                Return intCount
            End Using
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            mobjCommand.Dispose()
        End Sub
    End Class
End Namespace
