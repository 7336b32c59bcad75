' Stand-in for the maker's clsURTZ library: the sales slips (header rows URTZT, detail rows URTZM).
Imports System.Text.RegularExpressions
Imports Oracle.DataAccess.Client

Namespace clsURTZ
    Public Enum enmT_DKUBN
        Mobile_T = 81
        再発行_T = 83
    End Enum

    Public Class ClsURTZ
        Public Structure Data_Key
            Public intKAISYA As Integer
            Public intS_DATE As Integer
            Public intTENPO As Integer
            Public intREGNO As Integer
            Public intKUBN As Integer
            Public lngKYAKU As Long
            Public lngCCD As Long
            Public intDDATE As Integer
            Public intDENP As Integer
        End Structure

        Public Structure Data_M
            Public intLine As Integer
            Public intGYO As Integer
            Public intMKUBN As Integer
            Public intBGYO As Integer
            Public lngTANTO As Long
            Public intSIIRE As Integer
            Public intMAKER As Integer
            Public intBUMON As Integer
            Public intKYKSU As Integer
            Public lngJAN As Long
            Public intMIX As Integer
            Public intITAK As Integer
            Public intTOKUBAI As Integer
            Public intTAXKUBN As Integer
            Public intNKUBN As Integer
            Public decKOSU As Decimal
            Public decDKIN As Decimal
            Public decDKINS As Decimal
            Public decUKIN As Decimal
            Public decUKINS As Decimal
            Public decURKIN As Decimal
            Public decURKINS As Decimal
            Public decDKEI As Decimal
            Public decDKEIS As Decimal
            Public decUKEI As Decimal
            Public decUKEIS As Decimal
            Public decURKEN As Decimal
            Public decURKES As Decimal
            Public decNEBK As Decimal
            Public decNEBKS As Decimal
            Public decSKEIANBN As Decimal
            Public decMIXANBN As Decimal
            Public decTAXANBN As Decimal
            Public intKYKSO As Integer
            Public intKYKSO1 As Integer
            Public intUTIME As Integer
            Public intZKOSIN As Integer
            Public intKIKAKCD1 As Integer
            Public intKIKAKCD2 As Integer
            Public intKIKAKCD3 As Integer
            Public intKIKAKCD4 As Integer
            Public intKIKAKCD5 As Integer
            Public intKIKAKCD6 As Integer
            Public intCLASS As Integer
            Public intHINKUBN2 As Integer
            Public intTAXNO As Integer
            Public intTAXNO_D As Integer
            Public decTAXRATE As Decimal
            Public decTAXRATE_D As Decimal
            Public intTAXSWITCHFLAG As Integer
            Public intchkDelete As Integer
            Public lngJan_Old As Long
            Public decZKOSU_Old As Decimal
            Public decZDKEI_Old As Decimal
            Public decZUKEI_Old As Decimal
        End Structure

        Public Structure Data_T
            Public intGYO As Integer
            Public lngTANTO As Long
            Public intKYKSO As Integer
            Public intUTIME As Integer
            Public intDKUBN As Integer
            Public DecDATA1 As Decimal
            Public DecDATA2 As Decimal
            Public DecDATA3 As Decimal
            Public DecDATA4 As Decimal
            Public DecDATA5 As Decimal
            Public DecDATA6 As Decimal
            Public DecDATA7 As Decimal
            Public DecDATA8 As Decimal
            Public DecDATA9 As Decimal
            Public DecDATA10 As Decimal
            Public DecDATA11 As Decimal
            Public DecDATA12 As Decimal
            Public DecDATA13 As Decimal
            Public strMEMO1 As String
            Public strMEMO2 As String
        End Structure

        Public mcnnMate As OracleConnection
        Public mobjcommDB As clsCommDB.mclsCommDB
        Public mtrnOracle As OracleTransaction
        Public mudtKey As Data_Key
        Public mudtM() As Data_M
        Public mudtMB() As Data_M
        Public mudtT() As Data_T
        Public mintKaisya As Integer
        Public mintTNMTNO As Integer
        Public mlngTANTO As Long
        Public mstrPGMID As String = ""
        Public mintM_udt_Max As Integer
        Public mintMB_udt_Max As Integer
        Public mintT_udt_Max As Integer
        Public mintM_Raed_Max As Integer

        ''' <summary>The DKUBN of the rows per tax rate.</summary>
        Private Const C_税率別 As Integer = 101

        Private Const C_KEY As String = "KAISYA = :KAISYA AND S_DATE = :S_DATE AND TENPO = :TENPO AND REGNO = :REGNO AND KUBN = :KUBN" &
                                        " AND KYAKU = :KYAKU AND DDATE = :DDATE AND DENP = :DENP AND DELDATE = 0"

        ''' <summary>The slip key as parameters (name, value, ...).</summary>
        Private Function fncKey() As List(Of Object)
            With mudtKey
                Return New List(Of Object) From {"KAISYA", mintKaisya, "S_DATE", .intS_DATE, "TENPO", .intTENPO, "REGNO", .intREGNO,
                    "KUBN", .intKUBN, "KYAKU", .lngKYAKU, "DDATE", .intDDATE, "DENP", .intDENP}
            End With
        End Function

        ''' <summary>The column of a structure field: its name without the type prefix (the sale
        ''' totals decURKEN and decURKES are the columns URKEI and URKEIS); Nothing for the fields
        ''' that are not stored.</summary>
        Private Shared Function fncColumn(fld As Reflection.FieldInfo) As String
            Select Case fld.Name
                Case "decURKEN" : Return "URKEI"
                Case "decURKES" : Return "URKEIS"
                Case "intchkDelete", "lngJan_Old", "decZKOSU_Old", "decZDKEI_Old", "decZUKEI_Old" : Return Nothing
            End Select
            Return Regex.Replace(fld.Name, "^(int|lng|dec|str)", "", RegexOptions.IgnoreCase).ToUpperInvariant()
        End Function

        ''' <summary>Inserts one row of the slip into the table, its values taken from the structure.</summary>
        Private Sub subInsertRow(strTable As String, udt As Object, intGYO As Integer, intBGYO As Integer)
            Dim prms = fncKey()
            prms.AddRange({"CCD", mudtKey.lngCCD, "TNMTNO", mintTNMTNO, "PGMID", mstrPGMID})
            For Each fld In udt.GetType().GetFields()
                Dim strCol As String = fncColumn(fld)
                If strCol Is Nothing OrElse strCol = "GYO" OrElse strCol = "BGYO" Then Continue For
                prms.AddRange({strCol, If(fld.GetValue(udt), "")})
            Next
            prms.AddRange({"GYO", intGYO})
            If intBGYO >= 0 Then prms.AddRange({"BGYO", intBGYO})
            Dim cols As New List(Of String)
            For i = 0 To prms.Count - 1 Step 2
                cols.Add(CStr(prms(i)))
            Next
            Using cmd = DB.Command(mcnnMate, "INSERT INTO " & strTable & " (" & String.Join(", ", cols) & ") VALUES (:" & String.Join(", :", cols) & ")", prms.ToArray())
                cmd.ExecuteNonQuery()
            End Using
        End Sub

        ''' <summary>Writes the lines (mudtM, without deleted and empty ones), the set components
        ''' (mudtMB, under their set line) and the total rows (mudtT) of the slip mudtKey.</summary>
        Private Sub subInsert()
            Dim dicGYO As New Dictionary(Of Integer, Integer)
            For i = 1 To mintM_udt_Max
                Dim udtM As Data_M = mudtM(i)
                If udtM.intchkDelete = 1 OrElse (udtM.lngJAN = 0 AndAlso udtM.intBUMON = 0) Then Continue For
                dicGYO(udtM.intLine) = dicGYO.Count + 1
                subInsertRow("URTZM", udtM, dicGYO.Count, 0)
            Next
            For i = 1 To mintMB_udt_Max
                If dicGYO.ContainsKey(mudtMB(i).intLine) Then subInsertRow("URTZM", mudtMB(i), dicGYO(mudtMB(i).intLine), mudtMB(i).intBGYO)
            Next
            For i = 1 To mintT_udt_Max
                subInsertRow("URTZT", mudtT(i), mudtT(i).intGYO, -1)
            Next
        End Sub

        ''' <summary>Marks the rows of the slip mudtKey as deleted (DELDATE = today).</summary>
        Private Sub subDelete()
            Dim prms = fncKey()
            prms.AddRange({"DELDATE_NEW", CInt(Today.ToString("yyyyMMdd"))})
            For Each strTable In {"URTZM", "URTZT"}
                DB.Execute(mcnnMate, "UPDATE " & strTable & " SET DELDATE = :DELDATE_NEW WHERE " & C_KEY, prms.ToArray())
            Next
        End Sub

        ''' <summary>Runs the writes in a transaction (a new one when blnBegin, else the open one) and
        ''' commits it when blnCommit; rolls back on a failure.</summary>
        Private Function fncWrite(blnCommit As Boolean, blnBegin As Boolean, ParamArray subs() As Action) As Boolean
            Try
                If blnBegin OrElse mtrnOracle Is Nothing Then mtrnOracle = mcnnMate.BeginTransaction()
                For Each subWrite In subs
                    subWrite()
                Next
                If blnCommit Then mtrnOracle.Commit()
                Return True
            Catch ex As Exception
                mtrnOracle.Rollback()
                mobjcommDB.psbログ出力ERR(mstrPGMID, "URTZ " & mudtKey.intDENP.ToString(), ex)
                Return False
            End Try
        End Function

        ''' <summary>Writes a new slip. blnCommit False leaves the commit to the caller (mtrnOracle);
        ''' blnTransaction False writes in the transaction already open.</summary>
        Public Function FncURTZ_Insert_Syori(Optional blnCommit As Boolean = True, Optional blnTransaction As Boolean = True) As Boolean
            Return fncWrite(blnCommit, blnTransaction, AddressOf subInsert)
        End Function

        ''' <summary>Rewrites the slip mudtKey.</summary>
        Public Function FncURTZ_Update_Syori() As Boolean
            Return fncWrite(True, True, AddressOf subDelete, AddressOf subInsert)
        End Function

        ''' <summary>Deletes the slip mudtKey. blnCommit False leaves the transaction open.</summary>
        Public Function FncURTZ_Delete_Syori(Optional blnCommit As Boolean = True) As Boolean
            Return fncWrite(blnCommit, True, AddressOf subDelete)
        End Function

        ''' <summary>The number of live slips with the key mudtKey.</summary>
        Public Function FncURTZ_Check(blnDelete As Boolean) As Integer
            Return DB.Int(DB.Scalar(mcnnMate, "SELECT COUNT(*) FROM URTZT WHERE DKUBN = 0 AND " & C_KEY, fncKey().ToArray()))
        End Function

        ''' <summary>A structure of the type filled from a row.</summary>
        Private Shared Function fncToData(Of T)(row As DataRow) As T
            Dim udt As ValueType = DirectCast(Activator.CreateInstance(GetType(T)), ValueType)
            For Each fld In GetType(T).GetFields()
                Dim strCol As String = fncColumn(fld)
                If strCol IsNot Nothing AndAlso row.Table.Columns.Contains(strCol) AndAlso Not IsDBNull(row(strCol)) Then
                    fld.SetValue(udt, Convert.ChangeType(row(strCol), fld.FieldType))
                End If
            Next
            Return DirectCast(CObj(udt), T)
        End Function

        ''' <summary>Reads the slip mudtKey: its lines into mudtM(1..mintM_Raed_Max), its total rows
        ''' into mudtT(1..n) (not the rows per tax rate, which a write makes anew), and the customer
        ''' code into mudtKey.</summary>
        Public Function FncURTZ_DATA_Get() As Boolean
            Dim dtbM = DB.Table(mcnnMate, "SELECT * FROM URTZM WHERE BGYO = 0 AND " & C_KEY & " ORDER BY GYO", fncKey().ToArray())
            Dim dtbT = DB.Table(mcnnMate, "SELECT * FROM URTZT WHERE DKUBN < " & C_税率別.ToString() & " AND " & C_KEY & " ORDER BY GYO", fncKey().ToArray())
            If dtbT.Rows.Count = 0 Then Return False
            mudtKey.intKAISYA = mintKaisya
            mudtKey.lngCCD = DB.Lng(dtbT.Rows(0)("CCD"))
            ReDim mudtM(dtbM.Rows.Count)
            For i = 1 To dtbM.Rows.Count
                mudtM(i) = fncToData(Of Data_M)(dtbM.Rows(i - 1))
            Next
            ReDim mudtT(dtbT.Rows.Count)
            For i = 1 To dtbT.Rows.Count
                mudtT(i) = fncToData(Of Data_T)(dtbT.Rows(i - 1))
            Next
            mintM_Raed_Max = dtbM.Rows.Count
            Return True
        End Function

        ''' <summary>Fills the table with the rows of the query; returns their number, -1 on failure.</summary>
        Public Function FncSQL_DataTable_EXEC(strSQL As String, ByRef dtb As DataTable) As Integer
            Try
                dtb.Rows.Clear()
                Return DB.Fill(mcnnMate, dtb, strSQL)
            Catch ex As Exception
                mobjcommDB.psbログ出力ERR(mstrPGMID, strSQL, ex)
                Return -1
            End Try
        End Function

        ''' <summary>Marks the slips of this terminal and the store mudtKey.intTENPO, processed in the
        ''' date range, as printed (no longer waiting: DATA13 of the total row 0).</summary>
        Public Function Update_DENPR(intFrom As Integer, intTo As Integer) As Boolean
            Try
                DB.Execute(mcnnMate, "UPDATE URTZT SET DATA13 = 0 WHERE KAISYA = :KAISYA AND TENPO = :TENPO AND TNMTNO = :TNMTNO" &
                           " AND S_DATE BETWEEN :DATEFROM AND :DATETO AND DKUBN = 0 AND DATA13 = 1 AND DELDATE = 0",
                           "KAISYA", mintKaisya, "TENPO", mudtKey.intTENPO, "TNMTNO", CInt(mobjcommDB.Xml初期設定.Xml端末),
                           "DATEFROM", intFrom, "DATETO", intTo)
                Return True
            Catch ex As Exception
                mobjcommDB.psbログ出力ERR(mstrPGMID, "Update_DENPR", ex)
                Return False
            End Try
        End Function
    End Class
End Namespace
