' Stand-in for the maker's clsBUMON library: the department master (BUMON).
Imports Oracle.DataAccess.Client

Namespace clsBUMON
    Public Class mclsBUMON
        Public Structure Data
            Public mintKAISYA As Integer
            Public mintCD As Integer
            Public mstrNM As String
            Public mdecGENKARITU As Decimal
            Public mintURITAX As Integer
            Public mintNKUBN2 As Integer
            Public mintIKUBN As Integer
            Public EffectiveTaxNo1 As Integer
            Public EffectiveTaxNo2 As Integer
            Public EffectiveTaxNoD As Integer
        End Structure

        Public mudtBUMON(0) As Data
        Public mcnnMate As OracleConnection
        Public mobjcommDB As clsCommDB.mclsCommDB
        Public mintKaisya As Integer

        ''' <summary>Reads the department mudtBUMON(0).mintKAISYA/mintCD into mudtBUMON(0).</summary>
        Public Function fnc部門_get() As Boolean
            Dim dtb = DB.Table(mcnnMate, "SELECT * FROM BUMON WHERE KAISYA = :KAISYA AND CD = :CD AND DELDATE = 0",
                               "KAISYA", mudtBUMON(0).mintKAISYA, "CD", mudtBUMON(0).mintCD)
            If dtb.Rows.Count = 0 Then Return False
            Dim row = dtb.Rows(0)
            With mudtBUMON(0)
                .mstrNM = DB.Str(row("NM"))
                .mdecGENKARITU = DB.Dec(row("GENKARITU"))
                .mintURITAX = DB.Int(row("URITAX"))
                .mintNKUBN2 = DB.Int(row("NKUBN2"))
                .mintIKUBN = DB.Int(row("IKUBN"))
                .EffectiveTaxNo1 = DB.Int(row("TAXNO1"))
                .EffectiveTaxNo2 = DB.Int(row("TAXNO2"))
                .EffectiveTaxNoD = DB.Int(row("TAXNOD"))
            End With
            Return True
        End Function

        ''' <summary>Fills the code and name of every department.</summary>
        Public Function fncSQL_DataTable_Index_Get(ByRef dtb As DataTable) As Integer
            Return DB.Fill(mcnnMate, dtb, "SELECT CD, NM FROM BUMON WHERE KAISYA = :KAISYA AND DELDATE = 0 ORDER BY CD", "KAISYA", mintKaisya)
        End Function
    End Class
End Namespace
