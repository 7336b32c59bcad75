' Recalculates the amounts of a sales slip that is being edited, and checks it before it is saved.
' It spreads subtotal and bulk-line discounts over the detail rows. It derives cost from a
' department rate or from recent sales history, and nudges rows by one yen so their tax matches
' the slip totals. It sums tax per rate, checks product and department masters, and applies
' special-sale prices. Every routine works on the shared detail array gudtMeisai, whose detail
' rows run from index 1 to mrsMeisai.RowCount - 1. Master lookups go through gobjBumon and
' gobjSYOHN, whose element 0 is filled in as the key before each call and read back afterwards.
#Region "Imports statements"
Imports System.Windows.Forms
Imports cntFkeyPanel86.FkeyPanel
Imports cntHaedPanel86.HeadPanel
Imports NnsTextBox.NnsTextBox
Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.Extensibility
Imports GrapeCity.ActiveReports.Export
Imports GrapeCity.ActiveReports.Export.Excel
Imports GrapeCity.ActiveReports.Document
#End Region

Partial Public Class frmH0501MT
    Inherits System.Windows.Forms.Form

#Region "自動計算処理呼出"
    '----------------------------------------------
    '　機能：小計/値引/按分額再設定
    '----------------------------------------------
    '　引数：IN:udtM   クラス   Data_M
    '　　　：IN:小計値引按分額 decimal
    '----------------------------------------------
    '　備考：
    '----------------------------------------------
    Private Sub subReSetMeisai(ByRef udtM As clsURTZ.ClsURTZ.Data_M, _
                               ByVal dec小計値引_按分額 As Decimal)
        'dec小計値引_按分額 = 値引金額合計-値引残
        udtM.decSKEIANBN = dec小計値引_按分額
        ' A row with no discount type that receives a nonzero allotment is marked with type 6, the
        ' slip discount. Rows that already have a type keep it.
        If udtM.intNKUBN = 0 And 0 <> udtM.decSKEIANBN Then
            udtM.intNKUBN = 6                       '値引（伝票）
        End If

        ' The allotment is stored on the row first, so a zero allotment is still recorded even
        ' though none of the amounts change.
        If 0 = udtM.decSKEIANBN Then
            Exit Sub
        End If

        ' For type 1, the discount is applied to the tax-included figures. The tax-excluded amount
        ' is then derived from them, and NEBK is rebuilt as UKEI minus the new URKEN. For example,
        ' URKES 1000 with an allotment of 100 becomes 900, and NEBKS grows by 100.
        If 1 = udtM.intTAXKUBN Then                         '明細単位
            udtM.decNEBKS = udtM.decNEBKS + dec小計値引_按分額
            udtM.decURKES = udtM.decURKES - dec小計値引_按分額
            Dim objTaxTanni As New cls共通.mclsTAX
            udtM.decURKEN = objTaxTanni.GetPriceWithoutTax(udtM.decURKES, udtM.decTAXRATE, 0, gint端数処理)
            udtM.decNEBK = udtM.decUKEI - udtM.decURKEN
        ElseIf 2 = udtM.intTAXKUBN Then                     '行単位
            ' For type 2, the tax-excluded and tax-included values are kept identical, so no tax
            ' is split out.
            udtM.decNEBK = udtM.decNEBK + dec小計値引_按分額
            udtM.decURKEN = udtM.decURKEN - dec小計値引_按分額
            udtM.decURKES = udtM.decURKEN
            udtM.decNEBKS = udtM.decNEBK
        Else                                                '伝票単位
            ' Type 0 and any other value are handled here. The discount is applied to the
            ' tax-excluded side, the tax-included amount is computed from it at the row's rate,
            ' and NEBKS is the gap from UKEIS.
            udtM.decNEBK = udtM.decNEBK + dec小計値引_按分額
            udtM.decURKEN = udtM.decURKEN - dec小計値引_按分額
            Dim objTaxTanni As New cls共通.mclsTAX
            udtM.decURKES = objTaxTanni.GetPriceWithTax(udtM.decURKEN, udtM.decTAXRATE, 0, gint端数処理)
            udtM.decNEBKS = udtM.decUKEIS - udtM.decURKES
        End If

        ' Unit prices are the line amounts divided by quantity, cut down with Int. For example,
        ' 1000 over 3 gives 333. Int rounds negative results downward, so -1000 over 3 gives -334.
        If 0 <> udtM.decKOSU Then
            udtM.decURKINS = Int(udtM.decURKES / udtM.decKOSU)  '明細単品売価金額 税込
            udtM.decURKIN = Int(udtM.decURKEN / udtM.decKOSU)        '明細単品売価金額 税抜
        Else
            ' A zero quantity sets both unit prices to zero instead of dividing.
            udtM.decURKINS = 0
            udtM.decURKIN = 0
        End If
    End Sub

#End Region

#Region "原価計算"
    '------------------------------------------------
    '　機能：原価金額計算
    '------------------------------------------------
    '　引数：IN:decHKIN   Decimal  売値
    '　　　：IN:intIndex  Integer  通常処理update後の明細表示行
    '------------------------------------------------
    '　備考：
    '------------------------------------------------
    Private Sub subSetDKIN(ByVal decHKIN As Decimal, _
                           ByVal intIndex As Integer)

        Dim decGENKA_ZEINUKI As Decimal
        Dim decGENKA_ZEIKOMI As Decimal
        Dim decGENKA As Decimal
        Dim intBUMON As Integer
        Dim decGENKARITU As Decimal

        ' The department of the target row decides which cost rate is used.
        intBUMON = gudtMeisai(intIndex).intBUMON
        decGENKARITU = 0
        decGENKA_ZEINUKI = 0
        decGENKA_ZEIKOMI = 0

        ' The department object is reset to a one-element array that serves as the lookup key. The
        ' values read after fnc部門_get come from that same element 0.
        gobjBumon.mudtBUMON = New clsBUMON.mclsBUMON.Data() {New clsBUMON.mclsBUMON.Data
        }
        gobjBumon.mudtBUMON(0).mintKAISYA = gintIni会社
        gobjBumon.mudtBUMON(0).mintCD = intBUMON
        ' If the department lookup fails, the row's cost fields are left exactly as they were.
        If gobjBumon.fnc部門_get = True Then
            decGENKARITU = gobjBumon.mudtBUMON(0).mdecGENKARITU

            ' A zero rate in the department master falls back to the rate computed from recent
            ' sales and cost history.
            If 0 = decGENKARITU Then
                decGENKARITU = Get原価率(gobjBumon.mudtBUMON(0).mintCD)
            End If

            '原価は売価×原価マスタ掛率で求める。
            decGENKA = decHKIN * decGENKARITU / 100
            ' For example, a selling price of 1000 at rate 70 gives 700 before rounding with
            ' gint端数処理.
            decGENKA = fncRound(decGENKA, 0, gint端数処理)

            ' decGENKA=　算出した原価は原価マスタの設定（税抜・税込）によって
            '　入力用の原価金額・一覧表示用の原価金額をセットする

            Select Case gobjBumon.mudtBUMON(0).mintURITAX
                ' The mintURITAX value decides whether the computed cost counts as tax-excluded
                ' (0), tax-included (1), or the same on both sides (2). Any other value leaves
                ' both costs at zero.
                Case 0
                    '原価は税抜
                    decGENKA_ZEINUKI = decGENKA
                    ' 一覧用原価金額も求める
                    Dim objTaxGenka As New cls共通.mclsTAX
                    ' The cost tax rate decTAXRATE_D is used here, not the sales rate.
                    decGENKA_ZEIKOMI = objTaxGenka.GetPriceWithTax(decGENKA_ZEINUKI, gudtMeisai(intIndex).decTAXRATE_D, 0, gint端数処理)
                Case 1
                    '原価は税込
                    decGENKA_ZEIKOMI = decGENKA
                    '一覧用原価金額も求める
                    Dim objTaxGenka As New cls共通.mclsTAX
                    decGENKA_ZEINUKI = objTaxGenka.GetPriceWithoutTax(decGENKA_ZEIKOMI, gudtMeisai(intIndex).decTAXRATE_D, 0, gint端数処理)
                Case 2
                    '原価は税込
                    decGENKA_ZEIKOMI = decGENKA
                    decGENKA_ZEINUKI = decGENKA
            End Select

            With gudtMeisai(intIndex)
                .decDKIN = decGENKA_ZEINUKI     '入力用原価単価 税抜
                ' Both unit costs are set first, because the extended amounts below multiply each
                ' of them by quantity.
                .decDKINS = decGENKA_ZEIKOMI    '一覧用原価単価 税込
                '浮動少数の誤差回避
                '原価金額
                .decDKEI = fncRound(.decDKIN * .decKOSU, 0, gintRound原価)
                '一覧用の原価金額
                .decDKEIS = fncRound(.decDKINS * .decKOSU, 0, gintRound原価)
            End With

        End If

    End Sub
    ''' <summary>
    ''' Computes a cost rate in percent from the store's and department's cost and sales over the
    ''' two months up to the slip date. It returns gdec原価率初期値 when there are no sales or when any
    ''' step throws.
    ''' </summary>
    Public Function Get原価率(ByVal intBumon As Integer) As Decimal
        '原価がマスタより取得できない時の為に売上データより原価率を算出する
        Dim intTeno As Integer
        Dim intDDate As Integer
        ' This starting value is returned unchanged whenever the division below is skipped or an
        ' exception is caught.
        Dim dec原価率 As Decimal = gdec原価率初期値
        Dim dec売上 As Decimal, dec原価 As Decimal
        dec売上 = 0 : dec原価 = 0

        ' The store and slip date are read straight from the form's text boxes, not from the
        ' detail row.
        intTeno = fncCheck_CInt(txtTenpo.Text)
        intDDate = fncCheck_CInt(txtDDate.Text)
        Try
            '伝票日付（intDDate）の2ヶ月前の日付
            Dim dtmDDate As DateTime = DateTime.Parse(intDDate.ToString("0000/00/00"))
            ' AddMonths keeps the day of the month where it can, and otherwise uses the last day
            ' of the target month. The result is back in yyyyMMdd form so it can be compared with
            ' S_DATE.
            Dim strDDateFrom As String = dtmDDate.AddMonths(-2).ToString("yyyyMMdd")

            Dim strSQL As String = String.Empty

            ' Sums cost (column 0) and sales (column 1) over the date range for this company,
            ' store and department, with fixed filters on KUBN, MKUBN, BGYO, TOKUBAI and DELDATE.
            ' COALESCE makes an empty match return zeros rather than nulls.
            strSQL = strSQL & " select"
            strSQL = strSQL & " COALESCE(SUM(DKEI), 0 ) as SUM_DEKI"
            strSQL = strSQL & ",COALESCE(SUM(UKEI), 0 ) as SUM_UEKI"
            strSQL = strSQL & " from SITZM"
            strSQL = strSQL & " where KAISYA = " & gintIni会社.ToString
            strSQL = strSQL & "  and TENPO = " & intTeno.ToString
            strSQL = strSQL & "  and BUMON = " & intBumon.ToString
            strSQL = strSQL & "  and S_DATE between " & strDDateFrom & " and " & intDDate.ToString
            strSQL = strSQL & "  and KUBN = 1"
            strSQL = strSQL & "  and MKUBN = 0"
            strSQL = strSQL & "  and BGYO = 0"
            strSQL = strSQL & "  and TOKUBAI = 0"
            strSQL = strSQL & "  and DELDATE = 0"

            Using objCmd As Oracle.DataAccess.Client.OracleCommand = gobjCommDB.mcnnMate.CreateCommand
                objCmd.CommandType = CommandType.Text
                objCmd.CommandText = strSQL
                Using dtrReader = objCmd.ExecuteReader
                    ' The aggregate query returns a single row, so one Read is enough.
                    If dtrReader.Read() Then
                        dec原価 = CType(dtrReader(0), Decimal)
                        dec売上 = CType(dtrReader(1), Decimal)
                    End If
                End Using
            End Using

            ' When this setting is 1, the transfer totals for the same range are added in before
            ' the rate is computed.
            If gint原価率計算に振替を加味する = 1 Then
                Dim tplFurikaeUREKIDKEI As Tuple(Of Decimal, Decimal) = GetFurikaeUKEIDKEI(intBumon, intTeno, intDDate, strDDateFrom)
                dec原価 = dec原価 + tplFurikaeUREKIDKEI.Item1
                dec売上 = dec売上 + tplFurikaeUREKIDKEI.Item2
            End If

            If 0 <> dec売上 Then
                ' For example, cost 700 against sales 1000 gives 70.00, kept to two decimal
                ' places.
                dec原価率 = fncRound(dec原価 / dec売上 * 100, 2, 0)
                ' A negative ratio, which comes from negative net totals, is clamped to 0.
                If 0 > dec原価率 Then
                    dec原価率 = 0
                End If
            End If
        Catch ex As Exception
            '処理なし
        End Try

        Get原価率 = dec原価率

    End Function


#Region "振替データの売上・原価を取得"

    ''' <summary>
    ''' 振替データの売上・原価を取得
    ''' </summary>
    ''' <param name="intBumon">部門</param>
    ''' <param name="intTenpo">店舗</param>
    ''' <param name="intDDate">対象の日付</param>
    ''' <param name="strDDateFrom">2ヶ月前の日付</param>
    ''' <returns>原価・売上のTuple</returns>
    Private Function GetFurikaeUKEIDKEI(ByVal intBumon As Integer, ByVal intTenpo As Integer, _
                                        ByVal intDDate As Integer, ByVal strDDateFrom As String) As Tuple(Of Decimal, Decimal)
        ' Same query shape as the sales-history query, but against IDOTZ with KUBN 11 or 12 and no
        ' TOKUBAI filter.
        Dim strSQL As String = String.Empty
        strSQL = strSQL & " select"
        strSQL = strSQL & " COALESCE(SUM(DKEI), 0 ) as SUM_DEKI"
        strSQL = strSQL & ",COALESCE(SUM(UKEI), 0 ) as SUM_UEKI"
        strSQL = strSQL & " from IDOTZ"
        strSQL = strSQL & " where KAISYA = " & gintIni会社.ToString
        strSQL = strSQL & "  and TENPO = " & intTenpo.ToString
        strSQL = strSQL & "  and BUMON = " & intBumon.ToString
        strSQL = strSQL & "  and S_DATE between " & strDDateFrom & " and " & intDDate.ToString
        strSQL = strSQL & "  and KUBN IN (11, 12)"
        strSQL = strSQL & "  and MKUBN = 0"
        strSQL = strSQL & "  and BGYO = 0"
        strSQL = strSQL & "  and DELDATE = 0"
        ' Both stay zero if the query fails, so the caller adds nothing.
        Dim dec売上 As Decimal = 0
        Dim dec原価 As Decimal = 0
        Try
            Using objCmd As Oracle.DataAccess.Client.OracleCommand = gobjCommDB.mcnnMate.CreateCommand
                objCmd.CommandType = CommandType.Text
                objCmd.CommandText = strSQL
                Using dtrReader = objCmd.ExecuteReader
                    If dtrReader.Read() Then
                        dec原価 = CType(dtrReader(0), Decimal)
                        dec売上 = CType(dtrReader(1), Decimal)
                    End If
                End Using
            End Using
        Catch ex As Exception

        End Try


        ' Item1 is cost and Item2 is sales, which is the order Get原価率 adds them in.
        Return New Tuple(Of Decimal, Decimal)(dec原価, dec売上)
    End Function


#End Region
#End Region

#Region "合計処理再計算"
    '------------------------------------------------
    '　機能：合計処理再計算
    '------------------------------------------------
    '　引数：IN:udtGoukei   clsURTZ.ClsURTZ.Data_T
    '------------------------------------------------
    '　備考：
    '------------------------------------------------
    Private Sub ReSetURKEI(ByVal udtGoukei As clsURTZ.ClsURTZ.Data_T)
        'TAXINFOの消費税率
        Dim decTAXRATE As Decimal = udtGoukei.DecDATA1
        '税区分
        Dim intTaxNo As Integer = Convert.ToInt32(udtGoukei.DecDATA2)

        '明細内税額（円単位の小計）
        Dim decGSYUZEI As Decimal = udtGoukei.DecDATA4
        '明細内税額-値引消費税額（円単位の値引）
        Dim decGSYUZEIN As Decimal = udtGoukei.DecDATA6
        '明細外税額（円単位の小計）
        Dim decGSOTOZEI As Decimal = udtGoukei.DecDATA3
        '明細外税額-値引消費税額（円単位の値引）
        Dim decGSOTOZEIN As Decimal = udtGoukei.DecDATA5

        ' intSAGAKU is an Integer, so the decimal difference assigned to it is converted to a
        ' whole-yen count.
        Dim decURKEIN_SUM As Decimal, intSAGAKU As Integer
        decURKEIN_SUM = 0 : intSAGAKU = 0
        ' Both arrays are indexed by detail row. Index 0 stays unused with row -1, because detail
        ' rows start at 1.
        Dim decURKENs(mrsMeisai.RowCount - 1) As Decimal
        Dim intRows(mrsMeisai.RowCount - 1) As Integer
        Dim i As Integer, j As Integer

        '内税
        If 0 <> decGSYUZEI Then
            ' This section handles tax-included rows (TAXKUBN 1) whose tax number and rate match
            ' the TAXINFO being reconciled. Their tax, URKES minus URKEN, is summed from the
            ' database values.
            intRows(0) = -1
            For i = 0 To mrsMeisai.RowCount - 2
                j = i + 1   'j=明細行
                With gudtMeisai(j)
                    '消費税率・税区分
                    If 1 = .intTAXKUBN And 0 = .intchkDelete Then
                        If .intTAXNO = intTaxNo And .decTAXRATE = decTAXRATE Then
                            decURKEIN_SUM = decURKEIN_SUM + (.decURKES - .decURKEN)
                            ' URKEN is the sort key, so after Array.Sort the largest eligible
                            ' amounts sit at the end of intRows, paired with their row numbers.
                            decURKENs(j) = .decURKEN
                            intRows(j) = j
                        Else
                            intRows(j) = -1
                        End If
                    Else
                        intRows(j) = -1
                    End If
                End With
            Next

            'ソートをする
            System.Array.Sort(decURKENs, intRows)

            ' This is the target tax minus the current row tax. A positive gap means more tax is
            ' needed, which is done by lowering URKEN one yen at a time.
            intSAGAKU = decGSYUZEIN - decURKEIN_SUM      'GUI.内税額-DBの内税額
            ' Each pass walks from the largest amount down and moves one yen per eligible row,
            ' repeating until the gap is zero. For example, a gap of 3 over rows with URKEN 5000
            ' and 2000 takes 1, 1, then 1 more from the 5000 row.
            Do Until (0 = intSAGAKU)                    '差額が0になるまで
                For i = intRows.Length - 1 To 0 Step -1
                    If 0 = intSAGAKU Then
                        Exit For
                    End If

                    j = intRows(i)
                    If j >= 0 Then
                        With gudtMeisai(j)
                            If 1 = .intTAXKUBN And 0 = .intchkDelete Then
                                If intSAGAKU > 0 Then
                                    .decURKEN = .decURKEN - 1
                                    intSAGAKU = intSAGAKU - 1
                                Else
                                    .decURKEN = .decURKEN + 1
                                    intSAGAKU = intSAGAKU + 1
                                End If

                                ' The discount is rebuilt after each change so that UKEI minus
                                ' NEBK still equals URKEN.
                                .decNEBK = .decUKEI - .decURKEN
                            End If
                        End With
                    End If
                Next
            Loop
        End If

        ' This section does the same reconciliation for tax-excluded rows (TAXKUBN 0). Here URKES
        ' is both the sort key and the value that moves.
        If 0 <> decGSOTOZEI Then
            ' ReDim without Preserve clears both arrays and the running sum before they are
            ' reused.
            ReDim decURKENs(mrsMeisai.RowCount - 1)
            ReDim intRows(mrsMeisai.RowCount - 1)
            decURKEIN_SUM = 0

            intRows(0) = -1
            For i = 0 To mrsMeisai.RowCount - 2
                j = i + 1   'j=明細行
                With gudtMeisai(j)
                    '消費税率・税区分
                    If 0 = .intTAXKUBN And 0 = .intchkDelete Then
                        If .intTAXNO = intTaxNo And .decTAXRATE = decTAXRATE Then
                            decURKEIN_SUM = decURKEIN_SUM + (.decURKES - .decURKEN)
                            decURKENs(j) = .decURKES
                            intRows(j) = j
                        Else
                            intRows(j) = -1
                        End If
                    Else
                        intRows(j) = -1
                    End If
                End With
            Next

            'ソートをする
            System.Array.Sort(decURKENs, intRows)

            ' A positive gap raises URKES, adding tax. A negative gap lowers it.
            intSAGAKU = decGSOTOZEIN - decURKEIN_SUM            'GUI.外税額-DBの外税額
            Do Until (0 = intSAGAKU)                    '差額が0になるまで
                For i = intRows.Length - 1 To 0 Step -1
                    If 0 = intSAGAKU Then
                        Exit For
                    End If

                    j = intRows(i)
                    If j >= 0 Then
                        With gudtMeisai(j)
                            If 0 = .intTAXKUBN And 0 = .intchkDelete Then
                                If intSAGAKU > 0 Then
                                    .decURKES = .decURKES + 1
                                    intSAGAKU = intSAGAKU - 1
                                Else
                                    .decURKES = .decURKES - 1
                                    intSAGAKU = intSAGAKU + 1
                                End If

                                ' NEBKS is rebuilt the same way, so that UKEIS minus NEBKS equals
                                ' URKES.
                                .decNEBKS = .decUKEIS - .decURKES
                            End If
                        End With
                    End If
                Next
            Loop

        End If
    End Sub
#End Region

#Region "取引毎の消費税額を取得"
    ''' <summary>取引毎の消費税額を取得</summary>
    Function GetTaxKin(ByVal dec小計値引額 As Decimal, ByVal dec売価計 As Decimal) As Decimal
        ' The result is built per tax rate. Each non-deleted row is bucketed by its rate, with
        ' TaxNo fixed at 0, and the tax on each bucket's STaxedAmount is summed.
        Dim decS_ゲタ As Decimal = 0
        Dim dec小計値引按分額 As Decimal = 0
        Dim decGDAISUM As Decimal = 0
        ' This records the last row that received a share of the subtotal discount. The rounding
        ' remainder is charged to it after the loop.
        Dim intAIDXA As Integer = 0 '消費税額計算用最終明細行
        Dim dataRowLast As DataRow = Nothing
        Dim decLastTaxKeisanKin As Decimal = 0 '消費税額計算用税計算金額

        Dim lngTargetDate As Integer = fncCheck_CInt(txtDDate.Text)

        Dim dtUrtzt101 As DataTable = CreateUrtzt101DataTable()
        '消費税率毎（税区分は内税固定）に小計項目の消費税額を計算
        For i As Integer = 0 To mrsMeisai.RowCount - 2

            With gudtMeisai(i + 1)
                If .intchkDelete <> 1 Then '削除されていない商品（行）
                    ' Rows.Find with two values looks up the table's two-column key of rate and
                    ' TaxNo. The first row seen for a rate creates that rate's bucket.
                    Dim dtRow As DataRow = dtUrtzt101.Rows.Find(New Object() {.decTAXRATE, 0})
                    If dtRow Is Nothing Then
                        dtRow = dtUrtzt101.NewRow
                        dtRow("TaxRate") = .decTAXRATE
                        dtRow("TaxNo") = 0
                        dtUrtzt101.Rows.Add(dtRow)
                    End If

                    ' Rows with HINKUBN2 above zero take no share of the discount. Only
                    ' tax-excluded ones add their URKEN to the bucket.
                    If .intHINKUBN2 > 0 Then
                        '明細が内税の場合のみ
                        If .intTAXKUBN = 0 Then
                            decLastTaxKeisanKin += .decURKEN
                            dtRow("STaxedAmount") = CType(dtRow("STaxedAmount"), Decimal) + .decURKEN
                        End If
                    Else
                        '小計値引按分額（円）

                        If 0 = dec売価計 Then
                            dec小計値引按分額 = 0
                        ElseIf 1 = .intTAXKUBN Then                                         '明細単位
                            ' Each share is the discount times the row's amount over the slip
                            ' total, cut down with Int. For example, a discount of 100 on a row of
                            ' 300 out of 1000 gives 30. Tax-included rows (type 1) use URKES as
                            ' the row amount, and the others use URKEN.
                            dec小計値引按分額 = Int(dec小計値引額 * .decURKES / dec売価計)
                        Else
                            dec小計値引按分額 = Int(dec小計値引額 * .decURKEN / dec売価計)
                        End If

                        '小計値引按分額計算
                        decGDAISUM += dec小計値引按分額
                        ' Saving the bucket row too lets the remainder go to the right rate.
                        intAIDXA = i + 1
                        dataRowLast = dtRow

                        '内税額計算（内税の場合のみ該当）
                        If .intTAXKUBN = 0 Then
                            ' Only tax-excluded rows add their net amount to the taxable base.
                            decLastTaxKeisanKin += .decURKEN - dec小計値引按分額
                            dtRow("STaxedAmount") = CType(dtRow("STaxedAmount"), Decimal) + (.decURKEN - dec小計値引按分額)
                        End If
                    End If
                End If
            End With
        Next

        '内税額に小計値引額と小計値引按分額計の差額を反映させたデータ（行数が0以上の場合のみ）
        If intAIDXA > 0 AndAlso gudtMeisai(intAIDXA).intTAXKUBN = 0 Then
            ' The truncation remainder is the discount minus the sum of the shares. It is taken
            ' off the last allotted row's bucket, but only when that row is tax-excluded. For
            ' example, 100 over three equal rows gives shares of 33, so 1 more is deducted.
            decLastTaxKeisanKin -= (dec小計値引額 - decGDAISUM)
            If Not dataRowLast Is Nothing Then
                dataRowLast("STaxedAmount") = CType(dataRowLast("STaxedAmount"), Decimal) - (dec小計値引額 - decGDAISUM)
            End If
        End If

        '各行の内税額計
        Dim objTax As New cls共通.mclsTAX
        Dim decKenmeiTaxRate As Decimal
        Dim decKenmeiBeforTaxKin As Decimal
        For Each drKenme As DataRow In dtUrtzt101.Rows
            decKenmeiTaxRate = CType(drKenme("TaxRate"), Decimal)
            decKenmeiBeforTaxKin = CType(drKenme("STaxedAmount"), Decimal)

            ' Each bucket's tax is its price with tax minus the base, using the shared rounding
            ' setting gint端数処理.
            decS_ゲタ += objTax.GetPriceWithTax(decKenmeiBeforTaxKin, decKenmeiTaxRate, 0, gint端数処理) - decKenmeiBeforTaxKin
        Next

        ' The returned value is the sum of the per-rate taxes.
        GetTaxKin = decS_ゲタ
    End Function
#End Region

#Region "キー変更があった時の処理（伝票一覧画面に戻る）"
    '------------------------------------------------
    '　機能：キー項目の比較
    '------------------------------------------------
    '　返値：True =変更
    '　　　：false=変更なし
    '------------------------------------------------
    '　引数：
    '------------------------------------------------
    '　備考：
    '------------------------------------------------
    Private Function ChangeKeyValue() As Boolean
        ' Returns True if any of the six key fields of the current slip key differ from the key
        ' saved in mudtReadKey.
        With gobjURTZ
            If .mudtKey.intTENPO = mudtReadKey.intTENPO AndAlso _
                .mudtKey.lngCCD = mudtReadKey.lngCCD AndAlso _
                .mudtKey.intREGNO = mudtReadKey.intREGNO AndAlso _
                                  .mudtKey.intDDATE = mudtReadKey.intDDATE AndAlso _
                                  .mudtKey.intKUBN = mudtReadKey.intKUBN AndAlso _
                                  .mudtKey.intDENP = mudtReadKey.intDENP Then
                ChangeKeyValue = False
            Else
                ChangeKeyValue = True
            End If
        End With
    End Function
#End Region

#Region "ＪＡＮマスタと部門マスタの整合性をチェック"
    '------------------------------------------------
    '　機能：商品マスタと部門マスタに存在するJANをチェック
    '------------------------------------------------
    '　返値：
    '------------------------------------------------
    '　引数：
    '------------------------------------------------
    '　備考：
    '------------------------------------------------
    Private Function Check_JanBumon() As Integer
        ' Returns the first detail row that fails its product or department check, or 0 when every
        ' row passes. Detail rows start at 1, so 0 cannot be mistaken for a row.
        Dim blnRtn As Boolean
        Dim intTeno As Integer
        Dim intRows As Integer

        intRows = 0
        intTeno = fncCheck_CInt(txtTenpo.Text)

        ' Both master objects are reset to a single-element array, and that element is reused as
        ' the lookup key for every row.
        gobjSYOHN.mudtSYOHN = New clsSYOHN.mclsSYOHN.Data() _
         {New clsSYOHN.mclsSYOHN.Data}
        gobjBumon.mudtBUMON = New clsBUMON.mclsBUMON.Data() _
         {New clsBUMON.mclsBUMON.Data}

        For intRows = 1 To mrsMeisai.RowCount - 1
            With gudtMeisai(intRows)
                ' Deleted rows are skipped entirely.
                If 0 = .intchkDelete Then       'CASE：DEL
                    ' A positive JAN must exist in this store's product master. A product that is
                    ' found but has a nonzero DELDATE counts as a failure.
                    If 0 < .lngJAN Then
                        gobjSYOHN.mudtSYOHN(0).mintKAISYA = gintIni会社
                        gobjSYOHN.mudtSYOHN(0).mintTENPO = intTeno
                        gobjSYOHN.mudtSYOHN(0).mlngCD = .lngJAN
                        blnRtn = gobjSYOHN.fnc商品_get()
                        If True = blnRtn Then
                            If 0 <> gobjSYOHN.mudtSYOHN(0).mintDELDATE Then
                                blnRtn = False  'NG
                            End If
                        End If
                    Else
                        ' Rows with no positive JAN skip the product check and only have their
                        ' department checked.
                        blnRtn = True               '値引・諸経費
                    End If

                    ' The department is only looked up when the product check has passed, so a
                    ' product failure returns before it.
                    If True = blnRtn Then
                        gobjBumon.mudtBUMON(0).mintKAISYA = gintIni会社
                        gobjBumon.mudtBUMON(0).mintCD = .intBUMON
                        blnRtn = gobjBumon.fnc部門_get()
                    End If

                    If Not blnRtn Then
                        ' The index returned here is the detail row, not a database line number.
                        Return intRows
                    End If
                End If
            End With
        Next

        Return 0
    End Function
#End Region

#Region "Sub ばら売上　按分【追加】"
    '-------------------------------------------------------------------
    '　機能：
    '-------------------------------------------------------------------
    '　引数：なし
    '-------------------------------------------------------------------
    '　備考：
    '-------------------------------------------------------------------
    Private Sub ReSetBara()
        ' For each non-deleted MKUBN 1 row with a nonzero quantity, the gap between the row's
        ' amount and the sum of its component entries in mudtMB (matched by intLine) is spread
        ' over those components as discounts.
        Dim decSUM_BARAN As Decimal, decSUM_BARAS As Decimal
        Dim decNOKORI_BARAN As Decimal, decNOKORI_BARAS As Decimal
        Dim decNEBK As Decimal, decNEBKS As Decimal

        Dim intIndexMAX As Integer
        Dim decMAX_URKEN As Decimal
        Dim i As Integer, j As Integer, k As Integer
        Dim udtMB As clsURTZ.ClsURTZ.Data_M

        intIndexMAX = 0
        decSUM_BARAN = 0 : decSUM_BARAS = 0
        decNOKORI_BARAN = 0 : decNOKORI_BARAS = 0
        decNEBK = 0 : decNEBKS = 0
        decMAX_URKEN = 0
        For i = 0 To mrsMeisai.RowCount - 2
            j = i + 1   'j=明細行
            'ばら
            If 1 = gudtMeisai(j).intMKUBN And 0 = gudtMeisai(j).intchkDelete Then
                If 0 <> gudtMeisai(j).decKOSU Then
                    decSUM_BARAN = 0 : decSUM_BARAS = 0
                    ' The components are summed over every entry of mudtMB with the same line,
                    ' starting at index 0.
                    For k = 0 To gobjURTZ.mudtMB.Length - 1
                        If gudtMeisai(j).intLine = gobjURTZ.mudtMB(k).intLine Then
                            decSUM_BARAN = decSUM_BARAN + gobjURTZ.mudtMB(k).decURKEN
                            decSUM_BARAS = decSUM_BARAS + gobjURTZ.mudtMB(k).decURKES

                        End If

                    Next
                    ' The remainder is the components' total minus the row's own amount, worked
                    ' out separately for the tax-excluded and tax-included sides.
                    decNOKORI_BARAN = decSUM_BARAN - gudtMeisai(j).decURKEN
                    decNOKORI_BARAS = decSUM_BARAS - gudtMeisai(j).decURKES

                    ' Components that already match the row are left untouched.
                    If (0 = decNOKORI_BARAN) And _
                           (0 = decNOKORI_BARAS) Then   '残金がない
                        Continue For
                    End If
                    decNEBK = 0 : decNEBKS = 0 : decMAX_URKEN = 0 : intIndexMAX = 0
                    ' The counters are reset for each row. The allocation loop starts at index 1
                    ' of mudtMB.
                    For k = 1 To gobjURTZ.mudtMB.Length - 1
                        If gudtMeisai(j).intLine = gobjURTZ.mudtMB(k).intLine Then
                            udtMB = gobjURTZ.mudtMB(k)
                            If 0 <> decNOKORI_BARAN AndAlso 0 <> decSUM_BARAN Then
                                '按分 URKEN税抜
                                udtMB.decNEBK = (Int((decNOKORI_BARAN * udtMB.decURKEN) / decSUM_BARAN))
                                udtMB.decURKEN = udtMB.decURKEN - udtMB.decNEBK
                                ' Components that receive a share are marked with discount type 1.
                                udtMB.intNKUBN = 1
                                decNEBK = decNEBK + udtMB.decNEBK
                            End If

                            If 0 <> decNOKORI_BARAS AndAlso 0 <> decSUM_BARAS Then
                                '按分 URKES税込
                                udtMB.decNEBKS = (Int((decNOKORI_BARAS * udtMB.decURKES) / decSUM_BARAS))
                                udtMB.decURKES = udtMB.decURKES - udtMB.decNEBKS
                                udtMB.intNKUBN = 1
                                decNEBKS = decNEBKS + udtMB.decNEBKS
                            End If
                            ' The adjusted copy is written back into the array at the same index.
                            gobjURTZ.mudtMB(k) = udtMB
                            ' The component with the largest tax-included amount after discount is
                            ' tracked, so it can absorb the truncation remainder.
                            If decMAX_URKEN < udtMB.decURKES Then
                                decMAX_URKEN = udtMB.decURKES
                                intIndexMAX = k
                            End If

                        End If

                    Next
                    '端数処理
                    If decNEBK <> decNOKORI_BARAN Then
                        ' The remainder left by truncation goes to the largest component. For
                        ' example, 10 over three equal components gives 3 each, and the 1 left
                        ' over is added here. If no component matched the line, intIndexMAX stays
                        ' 0.
                        gobjURTZ.mudtMB(intIndexMAX).decNEBK = gobjURTZ.mudtMB(intIndexMAX).decNEBK + (decNOKORI_BARAN - decNEBK)
                        gobjURTZ.mudtMB(intIndexMAX).decURKEN = gobjURTZ.mudtMB(intIndexMAX).decURKEN - (decNOKORI_BARAN - decNEBK)
                    End If
                    If decNEBKS <> decNOKORI_BARAS Then
                        gobjURTZ.mudtMB(intIndexMAX).decNEBKS = gobjURTZ.mudtMB(intIndexMAX).decNEBKS + (decNOKORI_BARAS - decNEBKS)
                        gobjURTZ.mudtMB(intIndexMAX).decURKES = gobjURTZ.mudtMB(intIndexMAX).decURKES - (decNOKORI_BARAS - decNEBKS)
                    End If

                End If

            End If
        Next

    End Sub
#End Region

#Region "サポート特売がPOSと同じか、売単価相違があれば、特売マスタに置き換え"
    '------------------------------------------------
    '　機能：特売マスタ設定確認
    '------------------------------------------------
    '　返値：1 :存在=登録済み
    '　　　：0 :無し=未登録
    '　　　：-1:エラー
    '------------------------------------------------
    '　引数：IN:udtSyohn 商品マスタクラス
    '------------------------------------------------
    '　備考：
    '------------------------------------------------
    Private Function CheckSet_Tokbi(ByRef udtSyohn As clsSYOHN.mclsSYOHN.Data) As Integer
        ' Returns 1 when a current special-sale price exists and has been copied into udtSyohn, 0
        ' when none exists, and -1 when tax info is missing or the query fails.
        Dim intNOWDate As Integer
        Dim strSQL As String = String.Empty


        intNOWDate = fncCheck_CInt(txtDDate.Text)
        Dim blnTokubaiSlip As Boolean = False

        ' Tax rates are taken for the product's sales and cost tax numbers as of the slip date.
        ' Without both, the function returns -1 before querying.
        Dim taxinfoU As clsTAXMF.TaxInfo = gobjTaxmf.GetTaxInfo(udtSyohn.EffectiveTaxNo1, intNOWDate)
        Dim taxinfoD As clsTAXMF.TaxInfo = gobjTaxmf.GetTaxInfo(udtSyohn.EffectiveTaxNoD, intNOWDate)
        If taxinfoU Is Nothing OrElse taxinfoD Is Nothing Then
            Return -1
        End If

        ' Selects the special-sale prices for this company, store and JAN whose date and time
        ' window contains the current clock time, with TAISYO 0.
        strSQL = strSQL & " select"
        strSQL = strSQL & "  COALESCE(UKIN, 0 ) as UKIN"
        strSQL = strSQL & " ,COALESCE(DKIN, 0 ) as DKIN"
        strSQL = strSQL & " ,COALESCE(UKINS, 0 ) as UKINS"
        strSQL = strSQL & " ,COALESCE(DKINS, 0 ) as DKINS"
        strSQL = strSQL & " from TOKBI"
        strSQL = strSQL & " where KAISYA = " & gintIni会社.ToString
        strSQL = strSQL & "  and TENPO = " & udtSyohn.mintTENPO.ToString
        strSQL = strSQL & "  and JAN   = " & udtSyohn.mlngCD.ToString
        strSQL = strSQL & "  and STRDATE <= " & Today.ToString("yyyyMMdd")
        strSQL = strSQL & "  and ENDDATE >= " & Today.ToString("yyyyMMdd")
        strSQL = strSQL & "  and STRTIME <= " & Now.ToString("HHmmss")
        strSQL = strSQL & "  and ENDTIME >= " & Now.ToString("HHmmss")
        strSQL = strSQL & "  and TAISYO = 0"

        Try
            Using objCmd As Oracle.DataAccess.Client.OracleCommand = gobjCommDB.mcnnMate.CreateCommand
                objCmd.CommandType = CommandType.Text
                objCmd.CommandText = strSQL
                Using dtrReader As Oracle.DataAccess.Client.OracleDataReader = objCmd.ExecuteReader

                    ' Only the first matching row is used. The tax-included prices come from the
                    ' master, and the tax-excluded ones are derived from them at the sales and
                    ' cost rates.
                    If dtrReader.Read() Then
                        '売価金額、変更後原価金額(税込)を取得
                        udtSyohn.mdecUKINS = CType(dtrReader("UKINS"), Decimal)
                        udtSyohn.mdecDKINS = CType(dtrReader("DKINS"), Decimal)

                        Dim objTaxToku As New cls共通.mclsTAX
                        ' udtSyohn is passed ByRef, so the caller's product data receives the
                        ' overridden prices.
                        udtSyohn.mdecUKIN = objTaxToku.GetPriceWithoutTax(udtSyohn.mdecUKINS, taxinfoU.RITU, 0, gint端数処理)
                        udtSyohn.mdecDKIN = objTaxToku.GetPriceWithoutTax(udtSyohn.mdecDKINS, taxinfoD.RITU, 0, gint端数処理)

                        blnTokubaiSlip = True
                    End If
                End Using
            End Using

            If True = blnTokubaiSlip Then
                Return 1
            Else
                Return 0
            End If
        Catch exc As Exception
            ' On an exception the SQL text is logged with the program ID, and -1 is returned.
            CheckSet_Tokbi = -1
            gobjCommDB.psbログ出力ERR(gstrPGMID, strSQL, Nothing)
        End Try
    End Function
#End Region

#Region "伝票情報（明細とその小計）を取得"
    '------------------------------------------------
    '　機能：伝票情報（明細とその小計）を取得
    '------------------------------------------------
    '　引数：なし
    '------------------------------------------------
    '　備考：
    '------------------------------------------------
    Private Function fncGet_1伝票() As Boolean
        Dim strErrMSG As String
        Dim intRtn As Integer

        ''''''''''''''''Oracleアクセス
        strErrMSG = ""
        ' The function returns False unless the count check passes and the read succeeds.
        fncGet_1伝票 = False
        ' A negative count means the check failed, and zero means the slip does not exist. Either
        ' case shows a warning and stops.
        intRtn = fncGetDenpCount(True)                          'カウント取得

        If (intRtn < 0) Then
            strErrMSG = "伝票番号のチェック エラー。"
        ElseIf (intRtn = 0) Then
            strErrMSG = "この売上伝票はありません。"               'CASE: 0件の時
        End If

        If strErrMSG <> "" Then
            strErrMSG = strErrMSG & vbCrLf & "処理を中止します"
            MessageBox.Show(strErrMSG, "確認", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Function
        End If

        ' The result is whatever the database read of the slip reports.
        fncGet_1伝票 = gobjURTZ.FncURTZ_DATA_Get()              'DB読込
    End Function
#End Region

End Class
