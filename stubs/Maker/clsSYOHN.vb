' Stand-in for the maker's clsSYOHN library: the product master (SYOHN).
Imports Oracle.DataAccess.Client

Namespace clsSYOHN
    Public Class mclsSYOHN
        Public Structure Data
            Public mintKAISYA As Integer
            Public mintTENPO As Integer
            Public mlngCD As Long
            Public mstrNM As String
            Public mintDELDATE As Integer
            Public mintSETKUB As Integer
            Public mintBUMON As Integer
            Public mintURITAX As Integer
            Public mintHINKUBN2 As Integer
            Public mintITAK As Integer
            Public mintSIIRE As Integer
            Public mintMAKER As Integer
            Public mintNBRitu As Integer
            Public mintCLASS As Integer
            Public mintKIKAKCD1 As Integer
            Public mintKIKAKCD2 As Integer
            Public mintKIKAKCD3 As Integer
            Public mintKIKAKCD4 As Integer
            Public mintKIKAKCD5 As Integer
            Public mintKIKAKCD6 As Integer
            Public mintCrossMall As Integer
            Public mdecUKIN As Decimal
            Public mdecUKINS As Decimal
            Public mdecUKIN_K2 As Decimal
            Public mdecUKINS_K2 As Decimal
            Public mdecDKIN As Decimal
            Public mdecDKINS As Decimal
            Public EffectiveTaxNo1 As Integer
            Public EffectiveTaxNo2 As Integer
            Public EffectiveTaxNoD As Integer
        End Structure

        Public mudtSYOHN(0) As Data
        Public mcnnMate As OracleConnection
        Public mobjcommDB As clsCommDB.mclsCommDB
        ''' <summary>1: every store reads the products of store 0.</summary>
        Public mintSyohnTenpoLock As Integer
        Public mintKaisya As Integer
        Public mintTenpo As Integer
        Public mlngCd As Long

        ''' <summary>The product row with its effective tax numbers (the department's where the
        ''' product has none); a deleted product is read too.</summary>
        Private Function fncRead(intKaisya As Integer, intTenpo As Integer, lngCD As Long) As DataTable
            Return DB.Table(mcnnMate, "SELECT S.*, COALESCE(NULLIF(S.TAXNO1, 0), B.TAXNO1, 0) AS TAX1," &
                            " COALESCE(NULLIF(S.TAXNO2, 0), B.TAXNO2, 0) AS TAX2, COALESCE(NULLIF(S.TAXNOD, 0), B.TAXNOD, 0) AS TAXD" &
                            " FROM SYOHN S LEFT JOIN BUMON B ON B.KAISYA = S.KAISYA AND B.CD = S.BUMON" &
                            " WHERE S.KAISYA = :KAISYA AND S.TENPO = :TENPO AND S.CD = :CD",
                            "KAISYA", intKaisya, "TENPO", If(mintSyohnTenpoLock = 1, 0, intTenpo), "CD", lngCD)
        End Function

        ''' <summary>Reads the product mudtSYOHN(0).mintKAISYA/mintTENPO/mlngCD into mudtSYOHN(0).</summary>
        Public Function fnc商品_get() As Boolean
            Dim dtb = fncRead(mudtSYOHN(0).mintKAISYA, mudtSYOHN(0).mintTENPO, mudtSYOHN(0).mlngCD)
            If dtb.Rows.Count = 0 Then Return False
            Dim row = dtb.Rows(0)
            With mudtSYOHN(0)
                .mstrNM = DB.Str(row("NM"))
                .mintDELDATE = DB.Int(row("DELDATE"))
                .mintSETKUB = DB.Int(row("SETKUB"))
                .mintBUMON = DB.Int(row("BUMON"))
                .mintURITAX = DB.Int(row("URITAX"))
                .mintHINKUBN2 = DB.Int(row("HINKUBN2"))
                .mintITAK = DB.Int(row("ITAK"))
                .mintSIIRE = DB.Int(row("SIIRE"))
                .mintMAKER = DB.Int(row("MAKER"))
                .mintNBRitu = DB.Int(row("NBRITU"))
                .mintCLASS = DB.Int(row("CLASS"))
                .mintKIKAKCD1 = DB.Int(row("KIKAKCD1"))
                .mintKIKAKCD2 = DB.Int(row("KIKAKCD2"))
                .mintKIKAKCD3 = DB.Int(row("KIKAKCD3"))
                .mintKIKAKCD4 = DB.Int(row("KIKAKCD4"))
                .mintKIKAKCD5 = DB.Int(row("KIKAKCD5"))
                .mintKIKAKCD6 = DB.Int(row("KIKAKCD6"))
                .mintCrossMall = DB.Int(row("CROSSMALL"))
                .mdecUKIN = DB.Dec(row("UKIN"))
                .mdecUKINS = DB.Dec(row("UKINS"))
                .mdecUKIN_K2 = DB.Dec(row("UKIN_K2"))
                .mdecUKINS_K2 = DB.Dec(row("UKINS_K2"))
                .mdecDKIN = DB.Dec(row("DKIN"))
                .mdecDKINS = DB.Dec(row("DKINS"))
                .EffectiveTaxNo1 = DB.Int(row("TAX1"))
                .EffectiveTaxNo2 = DB.Int(row("TAX2"))
                .EffectiveTaxNoD = DB.Int(row("TAXD"))
            End With
            Return True
        End Function

        ''' <summary>True when the live product mintKaisya/mintTenpo/mlngCd exists.</summary>
        Public Function fncSyohn_Check() As Boolean
            Dim dtb = fncRead(mintKaisya, mintTenpo, mlngCd)
            Return dtb.Rows.Count > 0 AndAlso DB.Int(dtb.Rows(0)("DELDATE")) = 0
        End Function

        Public Sub sub商品_Clear_All()
            ReDim mudtSYOHN(0)
        End Sub
    End Class
End Namespace
