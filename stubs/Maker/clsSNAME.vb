' Stand-in for the maker's clsSNAME library: the その他名 master (SNAME) of settings and name lists.
Imports Oracle.DataAccess.Client

Namespace clsSNAME
    Public Class mclsSNAME
        Public Structure Data
            Public mintKAISYA As Integer
            Public mintMAIN As Integer
            Public mlngSUB As Long
            Public mstrNM As String
            Public mstrNM2 As String
            Public mdecVALUE1 As Decimal
            Public mdecVALUE2 As Decimal
        End Structure

        Public mudtSNAME(0) As Data
        Public mcnnMate As OracleConnection
        Public mobjcommDB As clsCommDB.mclsCommDB
        Public mintKaisya As Integer
        Public mintFromMain As Integer
        Public mintToMain As Integer
        Public mlngFromSub As Long
        Public mlngToSub As Long

        Public Function fncその他名_get() As Boolean
            Throw New NotImplementedException()
        End Function

        Public Function fncその他名複数_get() As Boolean
            Throw New NotImplementedException()
        End Function

        Public Function fncMainDBTable(ByRef dtb As DataTable, intMain As Integer, intX As Integer, intY As Integer) As Integer
            Throw New NotImplementedException()
        End Function
    End Class
End Namespace
