' Stand-in for the maker's clsSYSTM library: the system master (SYSTM) and the keys of the name
' lists (その他名 MAIN codes).
Imports Oracle.DataAccess.Client

Namespace clsSYSTM
    Public Enum enmSystemKey
        相手先 = 20
        Tender = 21
        支払区分 = 22
        支払回数 = 23
        運送会社 = 24
        単位 = 25
    End Enum

    Public Class mclsSYSTM
        Public Structure Data
            Public mintKAISYA As Integer
            Public mintHASU As Integer
            Public mintURDENGYO As Integer
            Public mintURILOCK As Integer
            Public mstrNM As String
            Public mstrTEL As String
            Public mstrZIPCD As String
            Public mstrADDR1 As String
            Public mstrADDR2 As String
        End Structure

        Public mudtSYSTM(0) As Data
        Public mcnnMate As OracleConnection
        Public mobjcommDB As clsCommDB.mclsCommDB

        Public Sub subシステム_Clear_All()
            ReDim mudtSYSTM(0)
        End Sub

        ''' <summary>Reads the system master of the company mudtSYSTM(0).mintKAISYA.</summary>
        Public Function fncシステム_get() As Boolean
            Dim dtb = DB.Table(mcnnMate, "SELECT * FROM SYSTM WHERE KAISYA = :KAISYA", "KAISYA", mudtSYSTM(0).mintKAISYA)
            If dtb.Rows.Count = 0 Then Return False
            Dim row = dtb.Rows(0)
            With mudtSYSTM(0)
                .mintHASU = DB.Int(row("HASU"))
                .mintURDENGYO = DB.Int(row("URDENGYO"))
                .mintURILOCK = DB.Int(row("URILOCK"))
                .mstrNM = DB.Str(row("NM"))
                .mstrTEL = DB.Str(row("TEL"))
                .mstrZIPCD = DB.Str(row("ZIPCD"))
                .mstrADDR1 = DB.Str(row("ADDR1"))
                .mstrADDR2 = DB.Str(row("ADDR2"))
            End With
            Return True
        End Function
    End Class
End Namespace
