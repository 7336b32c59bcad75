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
            Public mdecNBRITU As Decimal
            Public mstrBIKO As String
        End Structure

        ''' <summary>The slot of mbln有効 that marks the receivable balance (URIZAN) as changed.</summary>
        Private Const C_URIZAN As Integer = 59

        Public mudtKMF(0) As Data
        ''' <summary>The fields fnc顧客_変更 writes (index 59: URIZAN).</summary>
        Public mbln有効(99) As Boolean
        Public mDBTable As New DataTable
        Public mcnnMate As OracleConnection
        Public mobjcommDB As clsCommDB.mclsCommDB
        Public mintKaisya As Integer

        Private Function fncRead(strWhere As String, lngCD As Long) As Boolean
            Dim dtb = DB.Table(mcnnMate, "SELECT * FROM KMF WHERE KAISYA = :KAISYA AND " & strWhere & " = :CD AND DELDATE = 0",
                               "KAISYA", mintKaisya, "CD", lngCD)
            If dtb.Rows.Count = 0 Then Return False
            Dim row = dtb.Rows(0)
            With mudtKMF(0)
                .mintKAISYA = mintKaisya
                .mlngCD = DB.Lng(row("CD"))
                .mlngCCD = DB.Lng(row("CCD"))
                .mstrNM = DB.Str(row("NM"))
                .mintTAXCOMP = DB.Int(row("TAXCOMP"))
                .mdecURIZAN = DB.Dec(row("URIZAN"))
                .mdecNBRITU = DB.Dec(row("NBRITU"))
                .mstrBIKO = DB.Str(row("BIKO"))
            End With
            Return True
        End Function

        ''' <summary>Reads the customer with the code lngCCD (company mintKaisya) into mudtKMF(0).</summary>
        Public Function fncGetByCCD(lngCCD As Long) As Boolean
            Return fncRead("CCD", lngCCD)
        End Function

        ''' <summary>Reads the customer mudtKMF(0).mintKAISYA/mlngCCD into mudtKMF(0).</summary>
        Public Function fnc顧客_get2() As Boolean
            mintKaisya = mudtKMF(0).mintKAISYA
            Return fncRead("CCD", mudtKMF(0).mlngCCD)
        End Function

        ''' <summary>Writes the fields marked in mbln有効 of mudtKMF(0) to the customer mintKAISYA/mlngCCD.</summary>
        Public Function fnc顧客_変更() As Boolean
            If Not mbln有効(C_URIZAN) Then Return True
            With mudtKMF(0)
                Return DB.Execute(mcnnMate, "UPDATE KMF SET URIZAN = :URIZAN, TNMTNO = :TNMTNO, PGMID = :PGMID WHERE KAISYA = :KAISYA AND CCD = :CCD AND DELDATE = 0",
                                  "URIZAN", .mdecURIZAN, "TNMTNO", .mintTNMTNO, "PGMID", .mstrPGMID, "KAISYA", .mintKAISYA, "CCD", .mlngCCD) > 0
            End With
        End Function

        ''' <summary>Queues the changed customer mudtKMF(0) to be sent to the registers.</summary>
        Public Function Fnc送信顧客ファイル処理(intMode As Integer) As Boolean
            With mudtKMF(0)
                DB.Execute(mcnnMate, "INSERT INTO KMFSEND (KAISYA, CD, MODE) SELECT KAISYA, CD, :MODE FROM KMF WHERE KAISYA = :KAISYA AND CCD = :CCD" &
                           " ON CONFLICT (KAISYA, CD) DO UPDATE SET MODE = EXCLUDED.MODE", "MODE", intMode, "KAISYA", .mintKAISYA, "CCD", .mlngCCD)
            End With
            Return True
        End Function

        ''' <summary>Fills mDBTable with the rows of the query; returns their number.</summary>
        Public Function fncSQL_DataTable_EXEC(strSQL As String) As Integer
            Return DB.Fill(mcnnMate, mDBTable, strSQL)
        End Function
    End Class
End Namespace
