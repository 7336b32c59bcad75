' Computes the totals for the sales slip from the detail rows in gudtMeisai and then builds the
' sales records. Detail rows are 1-based, so grid row i maps to gudtMeisai(i + 1), and every loop
' stops at RowCount - 2, which leaves out the grid's last row. subTotal_Mrs sums the quantities,
' amounts, discounts and tax, and writes them to the total labels. fncMake売上Data reads the
' subtotal-discount target label back, spreads the subtotal discount over the lines, and fills the
' gobjURTZ key and detail arrays; set items are expanded into component rows through fncAdd売上バラ.
' subAdd売上合計_区分0 builds the header row in gudtGoukei(1) from those labels and reconciles tax per
' rate against tax per rate and TaxNo.
Option Explicit On

Imports GrapeCity.Win.MultiRow
Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.Export.Pdf
Imports GrapeCity.ActiveReports.Export.Excel
Imports Microsoft.Office

Partial Public Class frmH0501MT
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sums the undeleted detail rows by tax category and shows the results in the total labels.
    ''' When blnOnly小計値引対象額 is True, only lbl小計値引対象額 is refreshed and the other labels keep their
    ''' values.
    ''' </summary>
    Private Sub subTotal_Mrs(Optional blnOnly小計値引対象額 As Boolean = False)
        Dim decTotalKosu As Decimal = 0
        Dim i As Integer, j As Integer

        Dim decTaxableAmount_Total As Decimal = 0 '税込対象額（内税）
        Dim decTax_Total As Decimal = 0          '税抜対象額（外税）
        Dim decNebiki_Total As Decimal = 0
        Dim decNebikiS_Total As Decimal = 0
        Dim ur値引_NebikiTotal As Decimal = 0
        Dim urTaxableAmount_Total As Decimal = 0 '小計値引き対象額
        Dim urTax_Total As Decimal = 0

        Dim decSubFuri As Decimal
        Dim decSubFuriTotal As Decimal = 0

        ' The subtotal discount text box holds a formatted number, so the thousands separators are
        ' stripped before the conversion.
        Dim subTotalNebiki As Decimal = CDec(Replace(txt小計値引.Text, ",", ""))  '小計値引き
        Dim dateDDate As Integer = modMyTool.fncCheck_CInt(txtDDate.Text)

        Dim stock消費税率In2Group As Decimal
        Dim dtTaxed As DataTable
        Dim objTax As cls共通.mclsTAX
        Dim dr1 As DataRow

        '税率ごとの集計を求めるためのデータテーブル
        dtTaxed = CreateUrtzt101DataTable()
        ' Loops over grid rows 0 to RowCount - 2. j shifts each row into the 1-based gudtMeisai
        ' array.
        For i = 0 To mrsMeisai.RowCount - 2
            j = i + 1

            With gudtMeisai(j)
                If .intchkDelete = 0 Then

                    stock消費税率In2Group = .decTAXRATE

                    ' 新しい行を作る
                    dr1 = dtTaxed.Rows.Find(New Object() {stock消費税率In2Group, 0})
                    If dr1 Is Nothing Then
                        dr1 = dtTaxed.NewRow
                        dr1("TaxRate") = stock消費税率In2Group
                        dr1("TaxNo") = 0
                        dtTaxed.Rows.Add(dr1)
                    End If

                    decTotalKosu = decTotalKosu + .decKOSU

                    ' Tax-inclusive lines (0) contribute decURKEN and tax-exclusive lines (1)
                    ' contribute decURKES. Only inclusive amounts go into the table's
                    ' STaxedAmount, so the no-discount tax below is based on inclusive amounts
                    ' alone. Lines with intHINKUBN2 = 0 also count toward the subtotal discount
                    ' target.
                    Select Case .intTAXKUBN
                        Case 0 '内税
                            decTaxableAmount_Total = decTaxableAmount_Total + .decURKEN
                            decNebiki_Total = decNebiki_Total + .decNEBK
                            If .intHINKUBN2 = 0 Then
                                urTaxableAmount_Total = urTaxableAmount_Total + .decURKEN
                            End If
                            dr1("STaxedAmount") = CDec(dr1("STaxedAmount")) + CDec(.decURKEN)
                        Case 1 '外税
                            decTax_Total = decTax_Total + .decURKES
                            decNebikiS_Total = decNebikiS_Total + .decNEBKS
                            If .intHINKUBN2 = 0 Then
                                urTaxableAmount_Total = urTaxableAmount_Total + .decURKES
                            End If

                        Case 2 '非課税
                        Case Else
                    End Select

                    ' Tax-exempt lines (2) are handled after the Select Case. Their amounts and
                    ' discounts go into urTax_Total and ur値引_NebikiTotal despite those names, and
                    ' they also count toward the discount target when intHINKUBN2 = 0.
                    If .intTAXKUBN = 2 Then
                        urTax_Total = urTax_Total + .decURKEN
                        ur値引_NebikiTotal = ur値引_NebikiTotal + .decNEBK
                        If .intHINKUBN2 = 0 Then
                            urTaxableAmount_Total = urTaxableAmount_Total + .decURKEN
                        End If
                    End If

                End If
            End With
        Next

        ' The sales total adds the three categories. For example, inclusive 1,080 + exclusive 500
        ' + exempt 200 gives 1,780. decSubFuri sums the line discounts of all three categories.
        decSubFuriTotal = decTaxableAmount_Total + decTax_Total + urTax_Total
        decSubFuri = decNebiki_Total + decNebikiS_Total + ur値引_NebikiTotal

        '消費税の集計
        Dim decTaxKin As Decimal
        ' With no subtotal discount, tax is worked out per rate as the taxed price minus the base,
        ' using rounding mode gint端数処理, and then summed. With a subtotal discount, GetTaxKin is
        ' used instead, given the discount and the target amount.
        If subTotalNebiki = 0 Then
            decTaxKin = 0
            objTax = New cls共通.mclsTAX()

            For Each dr1 In dtTaxed.Rows
                Dim stock消費税率 As Decimal = CDec(dr1("TaxRate"))
                Dim stock課税対象額 As Decimal = CDec(dr1("STaxedAmount"))
                '消費税額を求める
                Dim stock消費税額 As Decimal
                stock消費税額 = objTax.GetPriceWithTax(stock課税対象額, stock消費税率, 0, gint端数処理) - stock課税対象額
                decTaxKin = decTaxKin + stock消費税額
            Next

        Else
            decTaxKin = GetTaxKin(subTotalNebiki, urTaxableAmount_Total)
        End If

        With Me
            If blnOnly小計値引対象額 = False Then
                .lblTkosu.Text = Format(decTotalKosu, "##,###,###,##0")
                .lblTURkei.Text = Format(decSubFuriTotal, "##,###,###,##0")
                .lblTtax.Text = Format(decTaxKin, "##,###,###,##0")
                ' Grand total = sales total + tax - subtotal discount. For example, 1,780 + 40 -
                ' 100 = 1,720.
                .lblTotal.Text = Format(decSubFuriTotal + decTaxKin - subTotalNebiki, "##,###,###,##0")
                .lblTNebiki.Text = Format(decSubFuri, "##,###,###,##0")
            End If

            ' Written with plain ToString, without group separators, so fncMake売上Data can parse it
            ' back as the target amount. It is updated whatever the value of the flag.
            .lbl小計値引対象額.Text = urTaxableAmount_Total.ToString
        End With
    End Sub
    ''' <summary>売上データ作成（モード：区分０）</summary>
    Public Function fncMake売上Data() As Integer
        ' Holds the result of the last set-item expansion, or stays 0 when no line is a set item.
        ' This value becomes the function's return value, so a non-negative result can be a
        ' component count and not only 0.
        Dim intTMP As Integer = 0
        Dim intALine As Integer, intMLine As Integer
        Dim intMaxSKEIANBN_Line As Integer
        Dim MaxSKEIANBN As Decimal
        Dim 小計値引額 As Decimal
        Dim 小計値引対象額 As Decimal
        Dim 調整額 As Decimal
        Dim ctl小計値引対象明細行 As Decimal
        Dim ctl値引対象額 As Decimal

        Dim decSumSKEIANBN As Decimal
        Dim decMIXANBN As Decimal
        Dim decTAXANBN As Decimal


        Dim intURI_Date As Integer '売上日

        '売上データのバラデータを格納するリスト
        Dim lstBaraMeisai As New List(Of clsURTZ.ClsURTZ.Data_M)

        Dim lstGoukei As New List(Of clsURTZ.ClsURTZ.Data_T)

        '小計値引き
        小計値引額 = CDec(modMyTool.fncCheck_CInt(txt小計値引.Text))
        '対象額
        小計値引対象額 = CDec(modMyTool.fncCheck_CInt(lbl小計値引対象額.Text))

        '小計値引き作成（按分）
        ctl値引対象額 = 0
        decSumSKEIANBN = 0
        decMIXANBN = 0
        decTAXANBN = 0
        ctl小計値引対象明細行 = 0

        intURI_Date = modMyTool.fncCheck_CInt(txtDDate.Text)
        MaxSKEIANBN = 0

        ' Fills the sales key from the header fields. The class code is the combo box index plus
        ' 1.
        With gobjURTZ
            .mudtKey.intS_DATE = modMyTool.fncCheck_CInt(txtDDate.Text) '売上日
            .mudtKey.intTENPO = modMyTool.fncCheck_CInt(txtTenpo.Text)  '店舗CD
            .mudtKey.intREGNO = modMyTool.fncCheck_CInt(txtRegi.Text)
            .mudtKey.intKUBN = cboKUBUN.SelectedIndex + 1               '区分
            gobjKmf.mintKaisya = gintIni会社
            ' If the customer code is found in the customer master, the master's internal key is
            ' stored. Otherwise the entered code is used as is. lngCCD always keeps the entered
            ' code.
            If gobjKmf.fncGetByCCD(modMyTool.fncCheck_CLng(txt顧客.Text)) = True Then
                .mudtKey.lngKYAKU = gobjKmf.mudtKMF(0).mlngCD       '顧客マスターの内部キー
            Else
                .mudtKey.lngKYAKU = modMyTool.fncCheck_CLng(txt顧客.Text)
            End If
            .mudtKey.lngCCD = modMyTool.fncCheck_CLng(txt顧客.Text) '顧客ｺｰﾄﾞ
            .mudtKey.intDDATE = modMyTool.fncCheck_CInt(txtDDate.Text)
            .mudtKey.intDENP = modMyTool.fncCheck_CInt(txtDenp.Text)
        End With

        '小計値引対象金額が占める割合が大きい値引税率を取得する
        intMaxSKEIANBN_Line = 0
        ' First pass: gives each eligible line its share of the subtotal discount. Deleted lines
        ' and lines with intHINKUBN2 = 1 are skipped, and their decSKEIANBN is left untouched.
        For intALine = 0 To mrsMeisai.RowCount - 2
            intMLine = intALine + 1
            If gudtMeisai(intMLine).intchkDelete = 1 Then Continue For
            If gudtMeisai(intMLine).intHINKUBN2 = 1 Then Continue For

            Dim racio As Decimal = 0
            ' A zero target amount gives every share 0, which avoids a division by zero.
            If 小計値引対象額 = 0 Then
                racio = 0
            ElseIf gudtMeisai(intMLine).intTAXKUBN = 1 Then
                ' Share = discount × line amount ÷ target, rounded half away from zero.
                ' Tax-exclusive lines use decURKES. For example, a discount of 100, a target of
                ' 3,000 and a line of 1,000 give 33.33, which rounds to 33.
                racio = Math.Round(小計値引額 * gudtMeisai(intMLine).decURKES / 小計値引対象額, MidpointRounding.AwayFromZero)
            Else
                racio = Math.Round(小計値引額 * gudtMeisai(intMLine).decURKEN / 小計値引対象額, MidpointRounding.AwayFromZero)
            End If

            decSumSKEIANBN += racio
            gudtMeisai(intMLine).decSKEIANBN = racio

            ' Remembers the line with the largest share. The first eligible line seeds it, and the
            ' strict > keeps the earlier line on ties.
            If intMaxSKEIANBN_Line = 0 OrElse racio > MaxSKEIANBN Then
                intMaxSKEIANBN_Line = intMLine
                MaxSKEIANBN = racio
            End If

        Next

        '小計値引対象金額が占める割合が大きい明細行に、計算の誤差分を調整する。
        If intMaxSKEIANBN_Line > 0 Then
            調整額 = 小計値引額 - decSumSKEIANBN
            ' The rounding residual goes to the largest line so that the shares add up to the
            ' discount exactly. For example, three shares of 33 sum to 99, so 1 is added to the
            ' chosen line.
            gudtMeisai(intMaxSKEIANBN_Line).decSKEIANBN += 調整額
        End If

        ' Second pass over every line, deleted ones included: sets the time, the discount mode and
        ' the shared header fields, then expands set items and registers JANs.
        For intALine = 0 To mrsMeisai.RowCount - 2

            intMLine = intALine + 1

            If genmMode = 処理Mode.新規 Then
                gudtMeisai(intMLine).intUTIME = CInt(Format(Now(), "HHmmss"))
            ElseIf gudtMeisai(intMLine).intUTIME = 0 Then
                gudtMeisai(intMLine).intUTIME = gudtMeisai(1).intUTIME
            End If

            ' A nonzero tax-exclusive discount switches the line's discount mode to 1.
            If gudtMeisai(intMLine).decNEBKS <> 0 Then
                ' 値引（外税）を使用したので値引モードも変える
                gudtMeisai(intMLine).intNKUBN = 1
            End If

            gudtMeisai(intMLine).intKYKSO = modMyTool.fncCheck_CInt(txt客層.Text)
            gudtMeisai(intMLine).lngTANTO = modMyTool.fncCheck_CLng(txtTanto.Text)

            '再計算の場合
            If gudtMeisai(intMLine).intchkDelete = 0 Then
                ' Only undeleted lines are recalculated, and each receives its apportioned share
                ' from the first pass.
                Call subReSetMeisai(gudtMeisai(intMLine), gudtMeisai(intMLine).decSKEIANBN) '再セット
            End If

            'バラに展開する商品であれば、バラに展開する
            If gudtMeisai(intMLine).intMKUBN = 1 AndAlso _
                gudtMeisai(intMLine).intchkDelete = 0 AndAlso _
                gudtMeisai(intMLine).decKOSU <> 0 Then

                '売上データのバラデータをリストに追加する
                intTMP = fncAdd売上バラ(gudtMeisai(intMLine), lstBaraMeisai)

                'エラーの場合、処理を中断する
                If intTMP < 0 Then
                    ' A negative result stops the remaining lines, so they are neither
                    ' recalculated nor registered. The arrays below are still filled with what was
                    ' built up to that point.
                    Exit For '処理を中断
                End If

            End If

            'クロスモールでないものを売上 ジャンされた商品
            gudtMeisai(intMLine).intHINKUBN2 = 0
            ' intHINKUBN2 was cleared on the line just above, after the first pass had already
            ' used it. Non-set items register their JAN and cross-mall flag. New slips leave out
            ' deleted lines, while edited slips register every line.
            If gudtMeisai(intMLine).intMKUBN <> 1 Then
                If genmMode = 処理Mode.新規 Then
                    If gudtMeisai(intMLine).intchkDelete = 0 Then '削除は外す
                        Call gobjToH0161MT.AddJan(gudtMeisai(intMLine).lngJAN, gudtMeisaiMemo(intMLine).intCROSSMALL) 'エラーならメッセ－ジ表示、終了
                    End If

                Else
                    Call gobjToH0161MT.AddJan(gudtMeisai(intMLine).lngJAN, gudtMeisaiMemo(intMLine).intCROSSMALL) 'エラーならメッセ－ジ表示、終了

                End If
            End If

        Next

        '明細データをセット
        ReDim gobjURTZ.mudtM(gudtMeisai.Length)
        ' ReDim to Count gives Count + 1 slots, and CopyTo starting at index 1 keeps the 1-based
        ' layout with slot 0 left empty. mudtM is then assigned gudtMeisai itself, so the ReDim of
        ' mudtM is discarded and both names refer to the same array.
        ReDim gobjURTZ.mudtMB(lstBaraMeisai.Count)

        'シェア変数ﾃｰﾌﾞﾙを配列に変換
        gobjURTZ.mudtM = gudtMeisai

        'バラデータリストを配列に変換
        lstBaraMeisai.CopyTo(gobjURTZ.mudtMB, 1)

        Return intTMP

    End Function

    ''' <summary>売上データのバラデータをリストに追加する</summary>
    ''' <param name="udtM"></param>
    ''' <param name="lstBara"></param>
    ''' <returns>0:正常終了/-1:なし/-2:制御マスター読込エラー</returns>
    ''' <remarks></remarks>
    Private Function fncAdd売上バラ(udtM As clsURTZ.ClsURTZ.Data_M, ByRef lstBara As List(Of clsURTZ.ClsURTZ.Data_M)) As Integer
        ' Returns the number of set-master component rows read and added. It returns -1 when a
        ' component's product is not found, which stops the loop. A non-positive count from
        ' fncGetAll is returned unchanged because the loop runs only when the count is positive.
        Dim intRecCnt As Integer
        Dim intJLine As Integer
        Dim blnFind_SYOHN As Boolean

        Dim udt売上バラ As New clsURTZ.ClsURTZ.Data_M

        intJLine = 0
        intRecCnt = 0

        'セットマスターを取得する
        With gobjSETMF
            ' The set master is looked up by company, store and the parent's JAN. The product
            ' lookup below always uses the entered store, even when the lock forces the store here
            ' to 0.
            .mintKaisya = gintIni会社
            .mintTenpo = modMyTool.fncCheck_CInt(txtTenpo.Text)     '店舗CD
            .mlngCd = udtM.lngJAN               '商品CD（JANコード）

            'セットマスターの統一店舗CDが存在した場合は自店の分を読み込まない
            If gintSyohnTenpoLock = 1 Then
                .mintTenpo = 0
            End If

        End With

        'セットマスターから読込
        intRecCnt = gobjSETMF.fncGetAll()

        'レコードが抽出出来るまでデータを設定する
        If intRecCnt > 0 Then

            ' Component rows are read from mudtSETMF at 1-based indexes up to the count returned.
            For intJLine = 1 To intRecCnt

                'クリア
                gobjSYOHN.sub商品_Clear_All()

                'キー値
                With gobjSYOHN.mudtSYOHN(0)
                    .mintKAISYA = gintIni会社
                    .mintTENPO = modMyTool.fncCheck_CInt(txtTenpo.Text)
                    .mlngCD = gobjSETMF.mudtSETMF(intJLine).mlngJAN
                End With

                'レコード検索
                blnFind_SYOHN = gobjSYOHN.fnc商品_get()

                If blnFind_SYOHN = True Then

                    '更新データ設定
                    'ユニークキー
                    udt売上バラ.intLine = udtM.intLine    'シェアの行番号

                    udt売上バラ.intMKUBN = gobjSYOHN.mudtSYOHN(0).mintSETKUB       'マスター区分
                    udt売上バラ.intBGYO = gobjSETMF.mudtSETMF(intJLine).mintGYO    '番号行

                    'シェア変数より設定
                    udt売上バラ.lngTANTO = modMyTool.fncCheck_CLng(txtTanto.Text)

                    'マスター、または職変より取得
                    udt売上バラ.intSIIRE = gobjSYOHN.mudtSYOHN(0).mintSIIRE  '仕入先ｺｰﾄﾞ
                    udt売上バラ.intMAKER = gobjSYOHN.mudtSYOHN(0).mintMAKER  'メーカーｺｰﾄﾞ
                    udt売上バラ.intBUMON = gobjSYOHN.mudtSYOHN(0).mintBUMON  '部門ｺｰﾄﾞ
                    udt売上バラ.intKYKSU = 1

                    '商品部では、１を入力すること。
                    '　　　２以上の場合はエラーとなる。　非商品

                    '販売管理ではバラの場合０を設定する。
                    'システムで計算する商品は１を設定する。

                    'セットアップマスターからセットする
                    udt売上バラ.lngJAN = gobjSETMF.mudtSETMF(intJLine).mlngJAN         'ＪＡＮコード
                    udt売上バラ.intMIX = 0                                             'ミックス区分
                    udt売上バラ.intITAK = gobjSYOHN.mudtSYOHN(0).mintITAK              '単価区分
                    udt売上バラ.intTOKUBAI = 0                                         '特売区分
                    udt売上バラ.intTAXKUBN = gobjSYOHN.mudtSYOHN(0).mintURITAX         '売上消費税区分

                    ' Tax category 9 is resolved from the product's department. If the department
                    ' is not found, the value stays 9.
                    If udt売上バラ.intTAXKUBN = 9 Then
                        '商品売上消費税区分が「９：部門から取得する場合」の際、
                        gobjBumon.mudtBUMON(0).mintKAISYA = gintIni会社
                        gobjBumon.mudtBUMON(0).mintCD = udt売上バラ.intBUMON

                        If gobjBumon.fnc部門_get() = True Then
                            '消費税区分は各商品の売上消費税区分
                            udt売上バラ.intTAXKUBN = gobjBumon.mudtBUMON(0).mintURITAX
                        End If
                    End If

                    ' Component quantity = quantity per set × parent quantity. For example, 2 per
                    ' set × 3 sets gives 6.
                    udt売上バラ.decKOSU = gobjSETMF.mudtSETMF(intJLine).mdecKOSU * udtM.decKOSU       '個数
                    udt売上バラ.decDKIN = gobjSETMF.mudtSETMF(intJLine).mdecDKIN      '原価（内税）（標準税率）
                    udt売上バラ.decDKINS = gobjSETMF.mudtSETMF(intJLine).mdecDKINS    '原価（外税）（標準税率）
                    udt売上バラ.decUKIN = gobjSETMF.mudtSETMF(intJLine).mdecUKIN      '売価（内税）（標準税率）
                    udt売上バラ.decUKINS = gobjSETMF.mudtSETMF(intJLine).mdecUKINS    '売価（外税）（標準税率）

                    '旧売価額（内税）（伝票上の売単価）
                    '旧売価額（外税）（伝票上の売単価）
                    udt売上バラ.decURKIN = udt売上バラ.decUKIN
                    udt売上バラ.decURKINS = udt売上バラ.decUKINS

                    ' Extended cost and price are rounded to 0 decimals through fncRound, using
                    ' the cost or price rounding mode.
                    udt売上バラ.decDKEI = fncRound(udt売上バラ.decDKIN * udt売上バラ.decKOSU, 0, gintRound原価)
                    udt売上バラ.decDKEIS = fncRound(udt売上バラ.decDKINS * udt売上バラ.decKOSU, 0, gintRound原価)
                    udt売上バラ.decUKEI = fncRound(udt売上バラ.decUKIN * udt売上バラ.decKOSU, 0, gintRound売価)
                    udt売上バラ.decUKEIS = fncRound(udt売上バラ.decUKINS * udt売上バラ.decKOSU, 0, gintRound売価)

                    'UPDサブで処理する為に設定
                    udt売上バラ.decURKEN = udt売上バラ.decURKIN * udt売上バラ.decKOSU
                    udt売上バラ.decURKES = udt売上バラ.decURKINS * udt売上バラ.decKOSU

                    ' Discounts and apportioned amounts are zero on components, because the
                    ' subtotal discount share stays on the parent line.
                    udt売上バラ.intNKUBN = 0                                           '値引区分
                    udt売上バラ.decNEBK = 0                                            '値引（内税）
                    udt売上バラ.decNEBKS = 0                                           '値引（外税）
                    udt売上バラ.decSKEIANBN = 0                                        '小計値引き按分額
                    udt売上バラ.decMIXANBN = 0                                         'ミックス値引き按分額
                    udt売上バラ.decTAXANBN = 0
                    udt売上バラ.intKYKSO = modMyTool.fncCheck_CInt(txt客層.Text)       '客層
                    udt売上バラ.intKYKSO1 = 0
                    udt売上バラ.intUTIME = udtM.intUTIME                               '売上時間
                    udt売上バラ.intZKOSIN = 0                                          '在庫更新フラグ

                    'ヘッダー
                    udt売上バラ.intKIKAKCD1 = gobjSYOHN.mudtSYOHN(0).mintKIKAKCD1                     '企画ｺｰﾄﾞ
                    udt売上バラ.intKIKAKCD2 = gobjSYOHN.mudtSYOHN(0).mintKIKAKCD2
                    udt売上バラ.intKIKAKCD3 = gobjSYOHN.mudtSYOHN(0).mintKIKAKCD3
                    udt売上バラ.intKIKAKCD4 = gobjSYOHN.mudtSYOHN(0).mintKIKAKCD4
                    udt売上バラ.intKIKAKCD5 = gobjSYOHN.mudtSYOHN(0).mintKIKAKCD5
                    udt売上バラ.intKIKAKCD6 = gobjSYOHN.mudtSYOHN(0).mintKIKAKCD6                     '企画ｺｰﾄﾞ
                    udt売上バラ.intCLASS = gobjSYOHN.mudtSYOHN(0).mintCLASS

                    udt売上バラ.intchkDelete = 0

                    ' Each component registers its own JAN together with its product's cross-mall
                    ' flag.
                    Call gobjToH0161MT.AddJan(udt売上バラ.lngJAN, gobjSYOHN.mudtSYOHN(0).mintCrossMall)

                    lstBara.Add(udt売上バラ)

                Else
                    ' Signals a missing product. Components added to lstBara before this point
                    ' stay in the list.
                    intRecCnt = -1
                    Exit For '------>

                End If

            Next

        End If

        Return intRecCnt


    End Function
    '***************************************************
    ' 売上データ（ヘッダ）を作成（モード：区分０）
    '***************************************************
    Public Function subAdd売上合計_区分0(dec小計値引額 As Decimal,
                                        blnFlg初期化 As Boolean) As DataTable
        ' Builds the single header row in gudtGoukei(1) from the total labels and the detail rows.
        ' It returns the tax table per rate and TaxNo after reconciliation. blnFlg初期化 reallocates
        ' the header array before it is filled.
        Dim objTax As cls共通.mclsTAX

        Dim i As Integer
        Dim decTaxableAmount_Total As Decimal = 0 '税込対象額（内税）
        Dim decTax_Total As Decimal = 0          '消費税（内税）
        Dim decTaxableAmount_Rede_Total As Decimal = 0 '税抜対象額（外税）
        Dim decTax_Rede_Total As Decimal = 0          '消費税（外税）

        '税率ごと及び、税率の最小使用課税区分単位の集計を求めるためのデータテーブル
        Dim dtTaxed As DataTable
        Dim dtTaxed_Min As DataTable

        ' dtTaxed_Min holds one row per (rate, TaxNo). dtTaxed holds one row per rate, keyed with
        ' TaxNo 0. Both are filled in the same loop, so every rate in dtTaxed has at least one
        ' matching dtTaxed_Min row.
        dtTaxed_Min = CreateUrtzt101DataTable()
        dtTaxed = CreateUrtzt101DataTable()

        '印字フラグ
        Dim intFlgSubTotalNebiki As Integer = 0
        ' The print flag is set only when the print group is shown, either the print or the
        ' receipt box is checked, and gintPrintMode is below 10.
        If grpPrint.Visible = True And (chkPrint.Checked = True Or _
                                        chkReceipt.Checked = True) And _
                                        gintPrintMode < 10 Then   ' 発行マークを付ける
            intFlgSubTotalNebiki = 1
        End If

        ' Despite its name, this sums the amounts of tax-exempt lines and is stored as the exempt
        ' amount in DecDATA9.
        Dim ur値引_NebikiTotal As Decimal = 0

        '税率ごとの集計
        For i = 0 To mrsMeisai.RowCount - 2
            With gudtMeisai(i + 1)
                If .intchkDelete = 0 Then

                    ' Inferred as DataRow. The row for the rate is created on first use, in the
                    ' same way as in subTotal_Mrs.
                    Dim dr1 = dtTaxed.Rows.Find(New Object() {.decTAXRATE, 0})
                    ' 新しい行を作る
                    If dr1 Is Nothing Then
                        dr1 = dtTaxed.NewRow
                        dr1("TaxRate") = .decTAXRATE
                        dr1("TaxNo") = 0
                        dtTaxed.Rows.Add(dr1)
                    End If
                    Dim dr2 = dtTaxed_Min.Rows.Find(New Object() {.decTAXRATE, .intTAXNO})
                    ' 新しい行を作る
                    If dr2 Is Nothing Then
                        dr2 = dtTaxed_Min.NewRow
                        dr2("TaxRate") = .decTAXRATE
                        dr2("TaxNo") = .intTAXNO
                        dtTaxed_Min.Rows.Add(dr2)
                    End If

                    ' Tax-inclusive amounts go to STaxedAmount and tax-exclusive amounts go to
                    ' UTaxedAmount, in both tables.
                    Select Case .intTAXKUBN
                        Case 0 '内税
                            decTaxableAmount_Total = decTaxableAmount_Total + .decURKEN
                            dr1("STaxedAmount") = CDec(dr1("STaxedAmount")) + CDec(.decURKEN)
                            dr2("STaxedAmount") = CDec(dr2("STaxedAmount")) + CDec(.decURKEN)


                        Case 1 '外税
                            decTaxableAmount_Rede_Total = decTaxableAmount_Rede_Total + .decURKES
                            dr1("UTaxedAmount") = CDec(dr1("UTaxedAmount")) + CDec(.decURKES)
                            dr2("UTaxedAmount") = CDec(dr2("UTaxedAmount")) + CDec(.decURKES)


                        Case 2 '非課税
                        Case Else
                    End Select

                    ' Tax-exempt amounts go to HTaxedAmount, which feeds no tax calculation here.
                    If .intTAXKUBN = 2 Then
                        ur値引_NebikiTotal = ur値引_NebikiTotal + .decURKEN

                        dr1("HTaxedAmount") = CDec(dr1("HTaxedAmount")) + CDec(.decURKEN)
                        dr2("HTaxedAmount") = CDec(dr2("HTaxedAmount")) + CDec(.decURKEN)
                    End If
                End If

            End With
        Next

        objTax = New cls共通.mclsTAX()
        For Each dr1 As DataRow In dtTaxed.Rows
            Dim stock消費税率 As Decimal = CDec(dr1("TaxRate"))
            Dim stock課税対象額 As Decimal = CDec(dr1("STaxedAmount"))
            Dim stock外税対象額 As Decimal = CDec(dr1("UTaxedAmount"))
            '消費税額を求める
            Dim stock内税消費税額 As Decimal
            Dim stock外税消費税額 As Decimal
            ' STax is the taxed price minus the base. UTax is the amount minus the price without
            ' tax. Both use rounding mode gint端数処理.
            stock内税消費税額 = objTax.GetPriceWithTax(stock課税対象額, stock消費税率, 0, gint端数処理) - stock課税対象額
            stock外税消費税額 = stock外税対象額 - objTax.GetPriceWithoutTax(stock外税対象額, stock消費税率, 0, gint端数処理)
            dr1("STax") = stock内税消費税額
            dr1("UTax") = stock外税消費税額

            ' The header tax totals come from the per-rate figures, not from the per-TaxNo rows.
            decTax_Total = decTax_Total + stock内税消費税額
            decTax_Rede_Total = decTax_Rede_Total + stock外税消費税額

        Next

        ' The same calculation per (rate, TaxNo). Because each row is rounded on its own, the rows
        ' for one rate can add up to a different tax from the per-rate figure.
        For Each dr1 As DataRow In dtTaxed_Min.Rows
            Dim stock消費税率 As Decimal = CDec(dr1("TaxRate"))
            Dim stock課税対象額 As Decimal = CDec(dr1("STaxedAmount"))
            Dim stock外税対象額 As Decimal = CDec(dr1("UTaxedAmount"))
            '消費税額を求める
            Dim stock内税消費税額 As Decimal
            Dim stock外税消費税額 As Decimal
            stock内税消費税額 = objTax.GetPriceWithTax(stock課税対象額, stock消費税率, 0, gint端数処理) - stock課税対象額
            stock外税消費税額 = stock外税対象額 - objTax.GetPriceWithoutTax(stock外税対象額, stock消費税率, 0, gint端数処理)
            dr1("STax") = stock内税消費税額
            dr1("UTax") = stock外税消費税額
        Next


        ' Reconciles tax per rate: sums the per-TaxNo taxes of the rate and works out the
        ' difference from the per-rate tax. The While loops then move 1 at a time across the
        ' matching rows, round-robin, until the difference is 0. For example, rows of 46 and 46
        ' (92) against a per-rate tax of 91 make the first row 45. A difference of 3 over two rows
        ' gives 44 and 45.
        For Each dr1 As DataRow In dtTaxed.Rows
            Dim stock消費税率 As Decimal = CDec(dr1("TaxRate"))
            Dim stockSTax As Decimal = 0
            Dim stockUTax As Decimal = 0
            For Each dr2 As DataRow In dtTaxed_Min.Rows
                If CDec(dr2("TaxRate")) = stock消費税率 Then
                    stockSTax += CDec(dr2("STax"))
                    stockUTax += CDec(dr2("UTax"))
                End If
            Next
            Dim d内消費税額調整 As Decimal = stockSTax - CDec(dr1("STax"))
            Dim d外消費税額調整 As Decimal = stockUTax - CDec(dr1("UTax"))
            '内税
            While d内消費税額調整 <> 0
                For Each dr2 As DataRow In dtTaxed_Min.Rows
                    If d内消費税額調整 = 0 Then
                        Exit For
                    End If
                    If CDec(dr2("TaxRate")) = stock消費税率 Then
                        If d内消費税額調整 > 0 Then
                            dr2("STax") = CDec(dr2("STax")) - 1
                            d内消費税額調整 -= 1
                        Else
                            dr2("STax") = CDec(dr2("STax")) + 1
                            d内消費税額調整 += 1
                        End If
                    End If
                Next
            End While
            '外税
            While d外消費税額調整 <> 0
                For Each dr2 As DataRow In dtTaxed_Min.Rows

                    If d外消費税額調整 = 0 Then
                        Exit For
                    End If

                    If CDec(dr2("TaxRate")) = stock消費税率 Then
                        If d外消費税額調整 > 0 Then
                            dr2("UTax") = CDec(dr2("UTax")) - 1
                            d外消費税額調整 -= 1
                        Else
                            dr2("UTax") = CDec(dr2("UTax")) + 1
                            d外消費税額調整 += 1
                        End If
                    End If
                Next
            End While
        Next

        '更新データ設定
        If blnFlg初期化 = True Then
            ' ReDim (1) creates elements 0 and 1, and only element 1 is filled.
            ReDim gudtGoukei(1)
        End If

        With gudtGoukei(1)

            .intGYO = 1                                                           '行数

            .lngTANTO = modMyTool.fncCheck_CLng(txtTanto.Text)                     '担当者CD
            .intKYKSO = modMyTool.fncCheck_CInt(txt客層.Text)       '客層（小計）
            If genmMode = 処理Mode.新規 Then
                ' New slips stamp the current time. Otherwise the time is copied from the header
                ' already loaded in gobjURTZ.mudtT(1).
                .intUTIME = Format(Now(), "HHmmss")
            Else
                .intUTIME = gobjURTZ.mudtT(1).intUTIME
            End If

            .intDKUBN = 0                       'デフォルト
            .DecDATA1 = 1                                                       '(固定値)１レコードのみであることを示す
            ' Quantity and grand total are read back from the formatted labels written by
            ' subTotal_Mrs, with commas stripped.
            .DecDATA2 = Replace(lblTkosu.Text, ",", "")                    '個数計
            .DecDATA3 = Replace(lblTotal.Text, ",", "")                 '売価金額値計
            ' Discounts are stored as negatives: line discounts plus the subtotal discount. For
            ' example, a label value of 50 and a subtotal discount of 100 give DecDATA4 = -150 and
            ' DecDATA6 = -100.
            .DecDATA4 = CDec(-1) * CDec(Replace(lblTNebiki.Text, ",", ""))    '値引額計
            .DecDATA4 = .DecDATA4 + CDec(-1) * dec小計値引額
            ' The subtotal discount category is recorded only when the discount is positive.
            ' Otherwise it is 0.
            .DecDATA5 = IIf(0 < dec小計値引額, gint小計値引区分, 0)  '小計引区分
            .DecDATA6 = CDec(-1) * dec小計値引額   '小計値引額
            .DecDATA7 = decTaxableAmount_Total                '税込対象額(内税)
            .DecDATA8 = decTaxableAmount_Rede_Total           '税抜対象額(外税)
            .DecDATA9 = ur値引_NebikiTotal             '非課税額
            .DecDATA10 = decTax_Total                                            '消費税額(内税)
            .DecDATA11 = decTax_Rede_Total           '消費税額(外税)
            .DecDATA12 = 0
            .DecDATA13 = intFlgSubTotalNebiki                                      '印字フラグ
            .strMEMO1 = txtBiko.Text                                    '摘要
            .strMEMO2 = " "                                    '摘要

        End With

        ' The caller receives the per-(rate, TaxNo) rows, whose STax and UTax now add up per rate
        ' to the per-rate taxes stored in the header.
        Return dtTaxed_Min
    End Function

End Class
