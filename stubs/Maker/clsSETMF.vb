' Stand-in for the maker's clsSETMF library: the set-product master (SETMF) and the master selector.
Imports Oracle.DataAccess.Client

Namespace clsSETMF
    Public Enum enmSet_Master
        Tenpo = 3
        Bumon = 5
        Siire = 6
        Kyakusou = 13
        Tanto = 14
        Kyaku = 22
    End Enum

    Public Class mclsSETMF
        Public Structure Data
            Public mlngJAN As Long
            Public mintGYO As Integer
            Public mdecKOSU As Decimal
            Public mdecDKIN As Decimal
            Public mdecDKINS As Decimal
            Public mdecUKIN As Decimal
            Public mdecUKINS As Decimal
        End Structure

        Public mudtSETMF(0) As Data
        Public mcnnMate As OracleConnection
        Public mobjcommDB As clsCommDB.mclsCommDB
        Public mintKaisya As Integer
        Public mintTenpo As Integer
        Public mlngCd As Long

        Public Function fncGetAll() As Integer
            Throw New NotImplementedException()
        End Function
    End Class
End Namespace
