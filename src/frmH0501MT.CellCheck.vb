' Validates and applies edits to the detail grid mrsMeisai one cell at a time, keeping the row
' arrays gudtMeisai, gudtMeisaiMemo and gdec割引率Old in step with what is shown.
' fncCheckSet_MrsValue takes the CellValidating event, dispatches on the current cell name, and
' returns False or sets e.Cancel to keep the user in the cell. Product codes go through
' fncCell_JAN and department codes through fncSet_CellBUMON; both read master data, resolve tax
' info for the date in txtDDate and finish with subSet_MeisaiArray. Sales-amount and discount-rate
' edits go through fncCheckSet_URKIN and fncCheckSet_WARIBIKI, each of which updates the other's
' cell. Grid row n maps to array element n + 1.
Option Strict Off
Option Explicit On

Imports GrapeCity.Win.MultiRow
Imports GrapeCity.Win.Editors


Partial Public Class frmH0501MT
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Returns True to accept the edited value and False to reject it. In the HKIN branch a rate
	''' outside ±100% sets e.Cancel and exits before a return value is assigned, so the result is
	''' also False there.
	''' </summary>
	Private Function fncCheckSet_MrsValue(ByVal sender As Object, ByVal e As CellValidatingEventArgs) As Boolean
		
		Dim intRow As Integer
		Dim strText As String
		Dim adecWARIBIKI As Decimal
		
		Dim strMsg As String
		
		intRow = mrsMeisai.CurrentRow.Index
		' A blank cell becomes "0". That means a department sale in the JAN column, and it is
		' accepted without lookup on the last row of the BUMON column.
		strText = Trim(CStr(e.FormattedValue))
		strMsg = ""
		
		If strText = "" Then
			strText = "0"
		End If
		
		' Arrays are indexed by grid row + 1, so index RowCount must exist. Example: with RowCount
		' 10 and Length 10, the arrays grow to upper bound 15 (16 elements), which leaves room for
		' rows added below.
		If gudtMeisai.Length <= mrsMeisai.RowCount Then
            ReDim Preserve gudtMeisai(mrsMeisai.RowCount + 5)
			ReDim Preserve gdec割引率Old(mrsMeisai.RowCount + 5)
            ReDim Preserve gudtMeisaiMemo(mrsMeisai.RowCount + 5)
		End If
		
		Select Case mrsMeisai.CurrentCell.Name
			Case "JAN"
                ' In emergency product-registration mode, the code already stored for the row
                ' replaces the typed text. The same-code early return below is also skipped, so
                ' the master lookup runs again.
                If mbln商品緊急登録 Then
                    strText = gudtMeisai(mrsMeisai.CurrentRow.Index + 1).lngJAN.ToString
                End If
				If strText = "0" Then
                    '部門売り
                    mrsMeisai.Item(intRow, "BUMON").Selectable = True
                    mrsMeisai.Item(intRow, "HKIN").Selectable = True
					'商品名等は設定
					mrsMeisai.Item(intRow, "JAN_NM").Value = gstrMsg部門扱い
					If mstrNextFocus = "" Then
						mstrNextFocus = "BUMON"
					End If
					' The row previously held a product. Its department name and tax are cleared,
					' and its array entry is reset from a freshly allocated empty product record.
					If gudtMeisai(intRow + 1).lngJAN > 0 Then
						mrsMeisai.Item(intRow, "BUMON_NM").Value = ""
						mrsMeisai.Item(intRow, "TAX").Value = ""
						
						ReDim gobjSYOHN.mudtSYOHN(0)
						Call subSet_MeisaiArray(intRow, gobjSYOHN.mudtSYOHN(0))
					End If
					fncCheckSet_MrsValue = True
					Exit Function
				Else
                    mrsMeisai.Item(intRow, "BUMON").Selectable = False
                    mrsMeisai.Item(intRow, "HKIN").Selectable = False
					
					Dim strKOSHN As String
					Dim strTanka As String
                    Dim bln02JAN As Boolean
					'０２ｘｘｘｘでJAN切り捨て前、単価入りのコード
                    bln02JAN = False
                    strKOSHN = String.Empty
                    strTanka = String.Empty
                    ' A 22-character code is split by position: character 2 selects the price
                    ' mode, characters 3–7 hold a five-digit value, and characters 8–20 are the
                    ' 13-digit code that is validated and looked up. The editor text is shortened
                    ' to match.
                    If gint02JAN特殊 = 1 AndAlso strText.Length = 22 Then
                        bln02JAN = True
                        strKOSHN = strText.Substring(2, 1)
                        strTanka = strText.Substring(3, 5)
                        strText = strText.Substring(8, 13)
                        'エディットコントロールの値も短縮版に。26/02/10
                        mrsMeisai.EditingControl.Text = strText
                    End If
					'商品コードのチェックデジットチェック
                    If (fncCheckJAN_Tool(strText, mblnChk_Cancel) = False) Then
						fncCheckSet_MrsValue = False
						Exit Function
					End If
					'古いものと比較
                    If gudtMeisai(intRow + 1).lngJAN = CLng(strText) AndAlso mbln商品緊急登録 = False Then
						fncCheckSet_MrsValue = True
						Exit Function
					End If
                    ' The EOS cell is cleared only when not in EOS mode and the code actually
                    ' changed.
                    If mblnEOS = False And gudtMeisai(intRow + 1).lngJAN <> CLng(strText) Then
                        mrsMeisai.Item(intRow, "EOS").Value = ""
					End If
					'関連値のデータの取得と設定
					strMsg = fncCell_JAN(intRow, CLng(strText))
					If strMsg <> "" Then
						If mblnChk_Cancel = False Then
							MessageBox.Show(strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
						End If
						fncCheckSet_MrsValue = False
						'スプレッド入力開放用の呼び出し
						Exit Function
					End If
                    If bln02JAN = True Then
                        '８９９と９９９を取得
                        Dim decNuki As Decimal = 0D                     '値引率 値引に参加しない商品のため変更
                        ' The base price is read after fncCell_JAN has filled the row array for
                        ' the new code.
                        If gudtMeisai(intRow + 1).intTAXKUBN = 1 Then
                            decNuki = gudtMeisai(intRow + 1).decUKINS            '課税の場合は税込売上売価
                        Else
                            decNuki = gudtMeisai(intRow + 1).decUKIN             '非課税の場合は税抜売上売価
                        End If
                        Select Case strKOSHN
                            Case "1"                   '値引き(999-899　の差を設定)
                                ' Example: base 300, embedded value 250 gives 50, formatted as
                                ' "50". A base of 200 with a value of 250 gives -50, which is
                                ' clamped to 0.
                                Dim decNebik As Decimal = decNuki - CDec(strTanka)         '値引き額
                                If decNebik < 0 Then
                                    decNebik = 0
                                End If
                                Call fncCheckSet_URKIN(decNebik.ToString("#0"), intRow)
                            Case "2"                   '割引率
                                If decNuki = 0 Then
                                    'メッセージがいる？？　割り率入れたままになる
                                Else
                                    ' The five digits are read as a percentage and capped at 100.
                                    ' fncCheckSet_WARIBIKI derives the sales amount from it, and
                                    ' the grid shows the rate rounded to an integer.
                                    Dim strS As Decimal = CDec(strTanka)
                                    If strS > 100 Then
                                        strS = 100
                                    End If
                                    Call fncCheckSet_WARIBIKI(strS.ToString, intRow, decNuki)
                                    mrsMeisai.Item(intRow, "WARIBIKI").Value = Convert.ToInt32(strS)
                                End If
                            Case "3"                 'デフォルト（売上額）
                                Call fncCheckSet_URKIN(strTanka, intRow)
                        End Select
                    End If
					'次行は、まだ行数限定なし
					If intRow + 1 = mrsMeisai.RowCount Then
						If mrsMeisai.RowCount <= gintMaxGYO Then
							mrsMeisai.RowCount = mrsMeisai.RowCount + 1
						End If
					End If
				End If
			Case "BUMON"
				If intRow = mrsMeisai.RowCount - 1 Then
					If strText = "0" Then
						fncCheckSet_MrsValue = True
						Exit Function
					End If
				End If
                ' Re-entering the same nonzero department skips the lookup. A zero is looked up
                ' when it is not on the last row.
                If gudtMeisai(intRow + 1).intBUMON = CInt(strText) AndAlso strText <> "0" Then
					fncCheckSet_MrsValue = True
					Exit Function
				End If
				
				If fncSet_CellBUMON(intRow, CInt(strText)) = False Then
					fncCheckSet_MrsValue = False
					Exit Function
				End If
				
				'次行は、まだ行数限定なし
				If intRow + 1 = mrsMeisai.RowCount Then
					If mrsMeisai.RowCount <= gintMaxGYO Then
						mrsMeisai.RowCount = mrsMeisai.RowCount + 1
					End If
				End If
			Case "KOSU"
                Dim decKOSU As Decimal = CDec(strText)
				'片方値があるから、等の条件必要
                If (decKOSU = 0 AndAlso intRow < mrsMeisai.RowCount - 1) Then
					fncCheckSet_MrsValue = False
					Exit Function
				End If
                Call subSet_CellKOSU(intRow, decKOSU)
            Case "HKIN"
                Dim decHKIN As Decimal = CDec(strText)
				'計算
                If fncCell_HKIN(intRow, decHKIN) = True Then
                    With gudtMeisai(intRow + 1)
                        If .intTAXKUBN = 1 Then
                            If 0 <> .decUKEIS Then
                                ' A zero base is skipped, so the rate cell keeps its previous
                                ' value.
                                adecWARIBIKI = .decNEBKS * 100 / .decUKEIS
                                If Math.Abs(adecWARIBIKI) > 100 Then
                                    MessageBox.Show("割引率が " & adecWARIBIKI.ToString() & "% になります。" & vbCrLf & "標準売価もしくは、売上売価を確認してください。")
                                    e.Cancel = True
                                    Exit Function
                                End If
                                mrsMeisai.Item(intRow, "WARIBIKI").Value = Convert.ToInt32(adecWARIBIKI)
                            End If
                        Else
                            If 0 <> .decUKEI Then
                                adecWARIBIKI = .decNEBK * 100 / .decUKEI
                                If Math.Abs(adecWARIBIKI) > 100 Then
                                    MessageBox.Show("割引率が " & adecWARIBIKI.ToString() & "% になります。" & vbCrLf & "標準売価もしくは、売上売価を確認してください。")
                                    e.Cancel = True
                                    Exit Function
                                End If
                                mrsMeisai.Item(intRow, "WARIBIKI").Value = Convert.ToInt32(adecWARIBIKI)
                            End If
                        End If
                    End With
                    '次行が部門の場合、金額計算
                    If gudtMeisai(intRow + 1).lngJAN = 0 And gudtMeisai(intRow + 1).intBUMON > 0 Then
                        Call subSetDKIN(decHKIN, intRow + 1)
                    End If
                End If
			Case "URKIN"
				' 通常下通らない？
                If fncCheckSet_URKIN(strText, intRow) = False Then
					fncCheckSet_MrsValue = False
					Exit Function
				End If
				
			Case "WARIBIKI"
                ' The price used as the base for the rate is read from the HKIN cell currently on
                ' screen.
                Dim decHKIN As Decimal = CDec(mrsMeisai(intRow, "HKIN").Value)
                If (fncCheckSet_WARIBIKI(strText, intRow, decHKIN) = False) Then
					fncCheckSet_MrsValue = False
					Exit Function
				End If
		End Select
		
		fncCheckSet_MrsValue = True
		Exit Function
		
    End Function

    ''' <summary>
    ''' Writes a sales amount through fncCell_URKIN, then refreshes the discount-rate cell from the
    ''' row array. It returns False only when the derived rate exceeds ±100%.
    ''' </summary>
    Private Function fncCheckSet_URKIN(ByVal strValue As String, ByVal intMRow As Integer) As Boolean
		
		Dim blnRetCode As Boolean
		Dim adecURKIN As Decimal
		Dim adecWARIBIKI As Decimal
		
		
		adecURKIN = CDec(strValue)
		
        '値固定モードの場合常にＯＫ
        blnRetCode = True
		
		' Or evaluates both operands, so fncCell_URKIN is always called. Because blnRetCode is
		' True, the rate is recalculated whatever fncCell_URKIN returns.
		If (fncCell_URKIN(intMRow, adecURKIN)) Or blnRetCode Then
			'割引率の計算、再設定
			With gudtMeisai(intMRow + 1)
                If .intTAXKUBN = 1 Then
                    If 0 <> .decUKEIS Then
                        ' Example: discount 50 on a price of 400 gives 12.5. Convert.ToInt32
                        ' rounds half to even, so the cell shows 12.
                        adecWARIBIKI = .decNEBKS * 100 / .decUKEIS
                        If Math.Abs(adecWARIBIKI) > 100 Then
                            MessageBox.Show("割引率が " & adecWARIBIKI.ToString() & "% になります。" & vbCrLf & "標準売価もしくは、売上売価を確認してください。")
                            Return False
                        End If
                        mrsMeisai.Item(intMRow, "WARIBIKI").Value = Convert.ToInt32(adecWARIBIKI)
                    End If
                Else
                    If 0 <> .decUKEI Then
                        adecWARIBIKI = .decNEBK * 100 / .decUKEI
                        If Math.Abs(adecWARIBIKI) > 100 Then
                            MessageBox.Show("割引率が " & adecWARIBIKI.ToString() & "% になります。" & vbCrLf & "標準売価もしくは、売上売価を確認してください。")
                            Return False
                        End If
                        mrsMeisai.Item(intMRow, "WARIBIKI").Value = Convert.ToInt32(adecWARIBIKI)
                    End If
                End If
            End With
		End If
		
		Return True
		
    End Function

    ''' <summary>
    ''' Converts a discount percentage into a sales amount using the given base price. Rates beyond
    ''' ±100% are rejected with a message.
    ''' </summary>
    Private Function fncCheckSet_WARIBIKI(ByVal strValue As String, ByVal intMRow As Integer, ByVal decHKIN As Decimal) As Boolean
		
		Dim adecWARIBIKI As Decimal
        adecWARIBIKI = CDec(strValue)

        If Math.Abs(adecWARIBIKI) > 100 Then
            MessageBox.Show("割引率が +100% または -100% を超えます。")
            Return False
        End If

        ' When the rate equals the one recorded for this row in gdec割引率Old, nothing is recomputed.
        ' Manual amount edits are not overwritten by an unchanged rate.
        If adecWARIBIKI = gdec割引率Old(intMRow + 1) Then
            Return True
        End If
		'金額による計算
		Dim adecURKIN As Decimal
        ' Example: base 980 at 15% gives 147 off. Rounding uses the mode gint値引端数処理, so the amount
        ' becomes 833. The result of fncCell_URKIN is not checked.
        adecURKIN = (decHKIN * adecWARIBIKI / 100)
        adecURKIN = fncRound(adecURKIN, 0, gint値引端数処理)
        adecURKIN = decHKIN - adecURKIN
		'画面設定
		Call fncCell_URKIN(intMRow, adecURKIN)
		
        Return True

    End Function

    ''' <summary>
    ''' Looks up a product code and fills the row's name, department, tax label and prices. It
    ''' returns an empty string on success or the message to show. Master data, tax info and special
    ''' pricing are resolved before anything is written to the row arrays.
    ''' </summary>
    Private Function fncCell_JAN(ByVal intMRow As Integer, ByVal lngInJan As Long) As String

        Dim intTenpo As Integer
        Dim intSDate As Integer
        Dim lngJAN As Long
        Dim strJAN As String
        Dim blnEDI02 As Boolean
        Dim decUKIN As Decimal     '単価
        Dim intTOKUBAI As Integer

        '初期化
        fncCell_JAN = ""

        intTenpo = fncCheck_CInt(txtTenpo.Text)
        intSDate = fncCheck_CInt(txtDDate.Text)

        lngJAN = lngInJan
        ' The code is left-padded to 13 digits, so the prefix test and the substrings below use
        ' fixed positions.
        strJAN = lngJAN.ToString.PadLeft(13, "0"c)
        '特殊処理用 パラメータ処理
        blnEDI02 = False
        intTOKUBAI = 0
        ' For codes beginning "02", only the first seven digits are kept, followed by five zeros.
        ' The value then goes through gobj共通JAN, and its output code is the one looked up in the
        ' product master.
        If gint02JAN特殊 = 1 AndAlso strJAN.Substring(0, 2) = "02" Then
            blnEDI02 = True
            'JANは切り捨て
            gobj共通JAN.mlngInJAN = CLng(strJAN.Substring(0, 7) & StrDup(5, "0"c))
            If gobj共通JAN.fncＪＡＮ_Chk_Add Then
                lngJAN = gobj共通JAN.mlngOutJAN
            Else
                fncCell_JAN = "商品コードの変換に失敗しました"
                Exit Function
            End If
        End If

        '商品マスタから商品情報取得
        ReDim gobjSYOHN.mudtSYOHN(0)

        With gobjSYOHN.mudtSYOHN(0)
            .mintKAISYA = gintIni会社
            .mintTENPO = intTenpo '店舗コード
            .mlngCD = lngJAN '商品コード
        End With

        ' And evaluates both operands. A product is accepted only when the lookup succeeds and
        ' mintDELDATE is 0.
        If gobjSYOHN.fnc商品_get And gobjSYOHN.mudtSYOHN(0).mintDELDATE = 0 Then
        Else
            '商品が見つからないエラーメッセージ複数回表示し直す
            fncCell_JAN = gstrMsg商品未登録
            Exit Function
        End If

        '商品名
        mrsMeisai.Item(intMRow, "JAN_NM").Value = gobjSYOHN.mudtSYOHN(0).mstrNM

        '売上判断入る前に、ばら売りチェック
        If gobjSYOHN.mudtSYOHN(0).mintSETKUB = 1 Then
            fncCell_JAN = fncCheck_Bara(intTenpo, lngJAN)
            '商品不備を表示してば売りチェック
            If fncCell_JAN <> "" Then
                Exit Function
            End If
        End If

        '売上判断のために、部門情報取得
        ReDim gobjBumon.mudtBUMON(0)
        gobjBumon.mudtBUMON(0).mintKAISYA = gintIni会社
        gobjBumon.mudtBUMON(0).mintCD = gobjSYOHN.mudtSYOHN(0).mintBUMON
        If gobjBumon.fnc部門_get = False Then
            '商品が見つからないエラーメッセージ複数回表示し直す
            fncCell_JAN = gstrMsg部門未登録
            Exit Function
        End If

        '部門名
        mrsMeisai.Item(intMRow, "BUMON_NM").Value = gobjBumon.mudtBUMON(0).mstrNM
        '割引率クリア
        mrsMeisai.Item(intMRow, "WARIBIKI").Value = 0

        '売上情報判断(*****)
        If gobjSYOHN.mudtSYOHN(0).mintURITAX = 9 Then     '商品は課税
            ' A product tax category of 9 defers to its department's category. Only 0, 1 and 2
            ' pass the check below.
            gobjSYOHN.mudtSYOHN(0).mintURITAX = gobjBumon.mudtBUMON(0).mintURITAX   '部門をコピー
        End If

        '商品に生/非食品で、入れ換えがANDで判断
        gobjSYOHN.mudtSYOHN(0).mintHINKUBN2 = gobjBumon.mudtBUMON(0).mintNKUBN2

        '税率取得
        '過去分の売上もあり、今回の日付で計算
        Dim tax1 As clsTAXMF.TaxInfo = gobjTaxmf.GetTaxInfo(gobjSYOHN.mudtSYOHN(0).EffectiveTaxNo1, intSDate)
        ' Rates are resolved for the entry date. tax1 and taxD must exist; tax2 may be Nothing,
        ' and the second-rate price fields are then left untouched.
        Dim tax2 As clsTAXMF.TaxInfo = gobjTaxmf.GetTaxInfo(gobjSYOHN.mudtSYOHN(0).EffectiveTaxNo2, intSDate)
        Dim taxD As clsTAXMF.TaxInfo = gobjTaxmf.GetTaxInfo(gobjSYOHN.mudtSYOHN(0).EffectiveTaxNoD, intSDate)      '非食品

        If tax1 Is Nothing OrElse taxD Is Nothing Then
            Return "税率の取得失敗"
        End If

        Select Case gobjSYOHN.mudtSYOHN(0).mintURITAX
            Case 0, 1, 2
                mrsMeisai.Item(intMRow, "TAX").Value = fncGetTaxName(gobjSYOHN.mudtSYOHN(0).mintURITAX, tax1.RITU)
            Case Else
                Return ("税区分 不正")
        End Select


        If blnEDI02 Then
            '売上単価を商品の頭に置き換える
            Dim decTanka As Decimal = CLng(strJAN.Substring(8, 4))
            '一旦、区分の１だけコード入れて表示する
            With gobjSYOHN.mudtSYOHN(0)
                Select Case .mintURITAX
                    Case 0      '内税の場合、comの内消費税算出関数使用
                        ' In category 0 the embedded price becomes mdecUKIN and mdecUKINS is
                        ' derived from it. In category 1 the roles are reversed. In category 2
                        ' both fields are equal.
                        .mdecUKIN = decTanka
                        Dim mTax As New cls共通.mclsTAX()
                        .mdecUKINS = mTax.GetPriceWithTax(.mdecUKIN, tax1.RITU, 0, gint端数処理)
                        If tax2 IsNot Nothing Then
                            .mdecUKIN_K2 = decTanka
                            .mdecUKINS_K2 = mTax.GetPriceWithTax(.mdecUKIN_K2, tax2.RITU, 0, gint端数処理)
                        End If

                    Case 2      '非課税は税抜き＝税込み
                        .mdecUKIN = decTanka
                        .mdecUKINS = decTanka
                        If tax2 IsNot Nothing Then
                            .mdecUKIN_K2 = decTanka
                            .mdecUKINS_K2 = decTanka
                        End If

                    Case 1      '外税の場合、
                        .mdecUKINS = decTanka
                        Dim mTax As New cls共通.mclsTAX()
                        .mdecUKIN = mTax.GetPriceWithoutTax(.mdecUKINS, tax1.RITU, 0, gint端数処理)
                        If tax2 IsNot Nothing Then
                            .mdecUKINS_K2 = decTanka
                            .mdecUKIN_K2 = mTax.GetPriceWithoutTax(.mdecUKINS_K2, tax2.RITU, 0, gint端数処理)
                        End If

                    Case Else
                End Select

            End With

        ElseIf gintUseTANKA = 1 Then
            'EDI向け処理
            Dim intCustomer As Long = fncCheck_CLng(txt顧客.Text)
            ' With customer pricing enabled and a customer entered, the first matching row of the
            ' tanka table overrides both master prices. With no match, the master prices stay.
            If intCustomer > 0 Then
                Dim aryTanka As List(Of clsTANKA.mclsTANKA.DataM) = gobjCommDB.QueryStructure(Of clsTANKA.mclsTANKA.DataM)(
                    String.Format("select * from tanka where kaisya={0} and tenpo={1} and kyaku={2} and jan={3}", gintIni会社, intTenpo, intCustomer, lngJAN))
                If aryTanka.Count > 0 Then
                    gobjSYOHN.mudtSYOHN(0).mdecUKIN = aryTanka(0).mdecBTanka1
                    gobjSYOHN.mudtSYOHN(0).mdecUKINS = aryTanka(0).mdecCTanka1
                End If
            End If
        Else
            '通常処理
            If (gintPrintMode Mod 10) = 5 Then
                '特売処理追加（２０２２年４月）　特売フラグは、明細では非表示だが情報として有り①固定
                intTOKUBAI = CheckSet_Tokbi(gobjSYOHN.mudtSYOHN(0))
                If intTOKUBAI = -1 Then
                    Return "特売チェック失敗"
                End If
            End If
        End If

        '仮にもっとメモリ手一杯の場合、商品配列に読み替え直後に
        '問題発生したので消込は最後に行う
        gudtMeisaiMemo(intMRow + 1).syohn = gobjSYOHN.mudtSYOHN(0)
        gudtMeisaiMemo(intMRow + 1).TaxInfo1 = tax1
        gudtMeisaiMemo(intMRow + 1).TaxInfo2 = tax2
        gudtMeisaiMemo(intMRow + 1).TaxInfoD = taxD
        gudtMeisaiMemo(intMRow + 1).intCROSSMALL = gobjSYOHN.mudtSYOHN(0).mintCrossMall
        '配列関数に商品、税率格納
        Call subSet_MeisaiArray(intMRow, gobjSYOHN.mudtSYOHN(0))

        ' The bargain flag is assigned after subSet_MeisaiArray has filled the row.
        gudtMeisai(intMRow + 1).intTOKUBAI = intTOKUBAI

        '売上金額計が０の場合（期首の場合入力可能 HKINセル）
        With gudtMeisai(intMRow + 1)
            ' If either the tax-exclusive or the tax-inclusive price is zero, the price cell
            ' becomes editable so a price can be typed in. Otherwise it is locked again.
            If (.decUKIN = 0 Or .decUKINS = 0) Then
                mrsMeisai.Item(intMRow, "HKIN").Selectable = True
                '税抜き税込み金額保持
            Else
                If mrsMeisai.Item(intMRow, "HKIN").Selectable = True Then
                    mrsMeisai.Item(intMRow, "HKIN").Selectable = False
                End If
            End If
        End With

        Return ""

    End Function

    ''' <summary>
    ''' Looks up a department for a department-sale row and fills its name and tax label. It then
    ''' builds a product record from department fields only and stores it in the row arrays. It
    ''' returns False after showing a message, unless mblnChk_Cancel is set.
    ''' </summary>
    Private Function fncSet_CellBUMON(ByVal intMRow As Integer, ByVal intBUMON As Integer) As Boolean
        Dim blnRetCode As Boolean
        Dim strtmp As String
        Dim intSDate As Integer
        Dim tax1 As clsTAXMF.TaxInfo = Nothing
        Dim tax2 As clsTAXMF.TaxInfo = Nothing
        Dim taxD As clsTAXMF.TaxInfo = Nothing

        strtmp = ""
        intSDate = fncCheck_CInt(txtDDate.Text)

        '部門チェック
        ReDim gobjBumon.mudtBUMON(0)
        gobjBumon.mudtBUMON(0).mintKAISYA = gintIni会社
        gobjBumon.mudtBUMON(0).mintCD = intBUMON

        blnRetCode = gobjBumon.fnc部門_get()

        If blnRetCode = True Then
            mrsMeisai.Item(intMRow, "BUMON_NM").Value = gobjBumon.mudtBUMON(0).mstrNM
            '消費税率取得
            tax1 = gobjTaxmf.GetTaxInfo(gobjBumon.mudtBUMON(0).EffectiveTaxNo1, intSDate)
            tax2 = gobjTaxmf.GetTaxInfo(gobjBumon.mudtBUMON(0).EffectiveTaxNo2, intSDate)
            taxD = gobjTaxmf.GetTaxInfo(gobjBumon.mudtBUMON(0).EffectiveTaxNoD, intSDate)
            ' The same tax rules as for products apply here: tax1 and taxD are required, and the
            ' tax category must be 0, 1 or 2.
            If tax1 Is Nothing OrElse taxD Is Nothing Then
                strtmp = "税率の取得失敗"
            Else
                Select Case gobjBumon.mudtBUMON(0).mintURITAX
                    Case 0, 1, 2
                        mrsMeisai.Item(intMRow, "TAX").Value = fncGetTaxName(gobjBumon.mudtBUMON(0).mintURITAX, tax1.RITU)
                    Case Else
                        strtmp = "税区分 不正"
                End Select
            End If
        Else
            '部門が見つからない場合のエラーメッセージ
            strtmp = gstrMsg部門未登録
        End If

        If strtmp <> "" Then
            '2002/11/5.01--でらーメッセージにMasters「毎回出るので削除」中継させたから、直呼びに戻した
            If mblnChk_Cancel = False Then
                MessageBox.Show(strtmp, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If

            Return (False)
            'スプレッド入力開放用の呼び出し
        End If

        '-- 部門があるときの処理
        '-- MeisaiArray関数呼び出し、設定
        ReDim gobjSYOHN.mudtSYOHN(0)
        ' Only the tax category, department, mintITAK, goods class and tax numbers are set. The
        ' remaining fields of the freshly allocated record stay at their defaults, including the
        ' code, which is 0.
        With gobjSYOHN.mudtSYOHN(0)
            .mintURITAX = gobjBumon.mudtBUMON(0).mintURITAX
            .mintBUMON = gobjBumon.mudtBUMON(0).mintCD
            .mintITAK = gobjBumon.mudtBUMON(0).mintIKUBN
            .mintHINKUBN2 = gobjBumon.mudtBUMON(0).mintNKUBN2

            .EffectiveTaxNo1 = gobjBumon.mudtBUMON(0).EffectiveTaxNo1
            .EffectiveTaxNo2 = gobjBumon.mudtBUMON(0).EffectiveTaxNo2
            .EffectiveTaxNoD = gobjBumon.mudtBUMON(0).EffectiveTaxNoD
        End With

        '仮にもっとメモリ手一杯の場合、商品配列に読み替え直後に
        '問題発生したので消込は最後に行う
        gudtMeisaiMemo(intMRow + 1).syohn = gobjSYOHN.mudtSYOHN(0)
        gudtMeisaiMemo(intMRow + 1).TaxInfo1 = tax1
        gudtMeisaiMemo(intMRow + 1).TaxInfo2 = tax2
        gudtMeisaiMemo(intMRow + 1).TaxInfoD = taxD

        '配列関数に商品、税率格納
        Call subSet_MeisaiArray(intMRow, gobjSYOHN.mudtSYOHN(0))

        Return (True)
    End Function

End Class
