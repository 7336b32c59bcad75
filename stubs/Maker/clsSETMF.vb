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

        ''' <summary>Reads the components of the set mintKaisya/mintTenpo/mlngCd into
        ''' mudtSETMF(1..n); returns n.</summary>
        Public Function fncGetAll() As Integer
            Dim dtb = DB.Table(mcnnMate, "SELECT * FROM SETMF WHERE KAISYA = :KAISYA AND TENPO = :TENPO AND CD = :CD ORDER BY GYO",
                               "KAISYA", mintKaisya, "TENPO", mintTenpo, "CD", mlngCd)
            ReDim mudtSETMF(dtb.Rows.Count)
            For i = 1 To dtb.Rows.Count
                Dim row = dtb.Rows(i - 1)
                With mudtSETMF(i)
                    .mintGYO = DB.Int(row("GYO"))
                    .mlngJAN = DB.Lng(row("JAN"))
                    .mdecKOSU = DB.Dec(row("KOSU"))
                    .mdecDKIN = DB.Dec(row("DKIN"))
                    .mdecDKINS = DB.Dec(row("DKINS"))
                    .mdecUKIN = DB.Dec(row("UKIN"))
                    .mdecUKINS = DB.Dec(row("UKINS"))
                End With
            Next
            Return dtb.Rows.Count
        End Function
    End Class
End Namespace
