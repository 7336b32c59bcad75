' Part of the stand-in for the maker's libraries: runs SQL with bound parameters on the shared
' connection (and on the open transaction of the slip library).
Imports Oracle.DataAccess.Client

Friend Module DB

    ''' <summary>A command for the SQL, with the parameters given as name, value, name, value ...</summary>
    Friend Function Command(cnn As OracleConnection, strSQL As String, prms() As Object) As OracleCommand
        Dim cmd = cnn.CreateCommand()
        cmd.CommandText = strSQL
        cmd.BindByName = True
        For i = 0 To prms.Length - 1 Step 2
            Dim value As Object = prms(i + 1)
            Dim type As OracleDbType = OracleDbType.Varchar2
            If TypeOf value Is Integer Then
                type = OracleDbType.Int32
            ElseIf TypeOf value Is Long Then
                type = OracleDbType.Int64
            ElseIf TypeOf value Is Decimal Then
                type = OracleDbType.Decimal
            End If
            cmd.Parameters.Add(CStr(prms(i)), type).Value = value
        Next
        Return cmd
    End Function

    Friend Function Execute(cnn As OracleConnection, strSQL As String, ParamArray prms() As Object) As Integer
        Using cmd = Command(cnn, strSQL, prms)
            Return cmd.ExecuteNonQuery()
        End Using
    End Function

    Friend Function Scalar(cnn As OracleConnection, strSQL As String, ParamArray prms() As Object) As Object
        Using cmd = Command(cnn, strSQL, prms)
            Return cmd.ExecuteScalar()
        End Using
    End Function

    ''' <summary>Fills the table (see OracleCommand.Fill) and returns the number of rows read.</summary>
    Friend Function Fill(cnn As OracleConnection, dtb As DataTable, strSQL As String, ParamArray prms() As Object) As Integer
        Using cmd = Command(cnn, strSQL, prms)
            Return cmd.Fill(dtb)
        End Using
    End Function

    ''' <summary>The rows of a query in a new table.</summary>
    Friend Function Table(cnn As OracleConnection, strSQL As String, ParamArray prms() As Object) As DataTable
        Dim dtb As New DataTable
        Fill(cnn, dtb, strSQL, prms)
        Return dtb
    End Function

    Friend Function Int(value As Object) As Integer
        Return If(IsDBNull(value), 0, Convert.ToInt32(value))
    End Function

    Friend Function Lng(value As Object) As Long
        Return If(IsDBNull(value), 0L, Convert.ToInt64(value))
    End Function

    Friend Function Dec(value As Object) As Decimal
        Return If(IsDBNull(value), 0D, Convert.ToDecimal(value))
    End Function

    Friend Function Str(value As Object) As String
        Return If(IsDBNull(value), "", Convert.ToString(value))
    End Function

End Module
