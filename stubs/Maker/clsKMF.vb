' Stand-in for the maker's clsKMF library: the customer master (KMF).
Imports Oracle.DataAccess.Client

Namespace clsKMF
    Public Class mclsKMF
        Public Structure Data
            Public mintKAISYA As Integer
            Public mlngCCD As Long
            Public mlngCD As Long
            Public mstrNM As String
            Public mintTAXCOMP As Integer
            Public mintTNMTNO As Integer
            Public mstrPGMID As String
            Public mdecURIZAN As Decimal
        End Structure

        Public mudtKMF(0) As Data
        Public mbln有効(99) As Boolean
        Public mDBTable As New DataTable
        Public mcnnMate As OracleConnection
        Public mobjcommDB As clsCommDB.mclsCommDB
        Public mintKaisya As Integer

        Public Function fncGetByCCD(lngCCD As Long) As Boolean
            Throw New NotImplementedException()
        End Function

        Public Function fnc顧客_get2() As Boolean
            Throw New NotImplementedException()
        End Function

        Public Function fnc顧客_変更() As Boolean
            Throw New NotImplementedException()
        End Function

        Public Function Fnc送信顧客ファイル処理(intMode As Integer) As Boolean
            Throw New NotImplementedException()
        End Function

        Public Function fncSQL_DataTable_EXEC(strSQL As String) As Integer
            Throw New NotImplementedException()
        End Function
    End Class
End Namespace
