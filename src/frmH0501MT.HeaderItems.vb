Option Strict Off
Option Explicit On

Imports GrapeCity.Win.MultiRow

Partial Public Class frmH0501MT

#Region "画面定義XML"

    ''' <summary>
    ''' 画面定義XML(INI\H0501MT_売上入力.xml)を読み込み、項目データとカーソル移動順にする
    ''' </summary>
    Private Sub subXml_画面定義_Read()
        ' The file is read with the system ANSI code page, the same encoding subSaveMyXML writes
        ' with, and deserialized into mXml画面定義.
        Using sr As New System.IO.StreamReader(modH0501MT.gstrAPL_PATH & C_FILE_MyXML, System.Text.Encoding.Default)
            mXml画面定義 = CType(New System.Xml.Serialization.XmlSerializer(GetType(XmlData)).Deserialize(sr), XmlData)
        End Using
        ' Must run after mXml画面定義 is assigned, because it splits that object's field strings into
        ' gudt項目Data.
        Call subXml_to_項目Data()
        ' The cursor order type is kept in a module global; sub画面項目セット処理 reads it to decide
        ' whether tab order comes from the item data.
        modH0501MT.gintCursorOrderType = mXml画面定義.Xmlカーソル移動順
    End Sub

    ''' <summary>
    ''' 画面定義XMLの各行(fncMake1Line の形式)を項目データにする
    ''' </summary>
    Private Sub subXml_to_項目Data()
        ' Entry 0 is a filler so the loop can start at 1. The field order here fixes which XML
        ' line feeds which item, so C_MAX_項目 must not exceed 10.
        Dim strLines() As String = {"", mXml画面定義.Xml区分, mXml画面定義.Xml納品書印刷, mXml画面定義.Xml店舗, mXml画面定義.Xml顧客,
            mXml画面定義.Xml客層, mXml画面定義.Xml担当者, mXml画面定義.Xml備考, mXml画面定義.Xmlレジ番号, mXml画面定義.Xml売上日付, mXml画面定義.Xml伝票番号}
        For i As Integer = 1 To C_MAX_項目
            ' Appending eight commas guarantees nine fields even for a null or short line. The
            ' split limit of 9 leaves everything after the eighth comma in strItem(8). Example:
            ' "店舗,0001" yields "店舗", "0001" and seven empty fields. A full nine-field line leaves
            ' "memo2,,,,,,,," in the last field.
            Dim strItem() As String = (If(strLines(i), "") & ",,,,,,,,").Split(New Char() {","c}, 9)
            With modH0501MT.gudt項目Data(i)
                .strName = strItem(0)
                .intLevel = fncCheck_CInt(strItem(1))
                .intInit = fncCheck_CInt(strItem(2))
                .intIndex = fncCheck_CInt(strItem(3))
                .intTabStop = fncCheck_CInt(strItem(4))
                .intFocus = fncCheck_CInt(strItem(5))
                ' fncMake1Line left-pads strNewSet to 8 characters, so the padding is trimmed off
                ' here.
                .strNewSet = strItem(6).Trim()
                .strMemo1 = strItem(7)
                ' Drops the padding commas added above. A memo2 that itself ends in commas loses
                ' them too.
                .strMemo2 = strItem(8).TrimEnd(","c)
            End With
        Next
    End Sub

    ''' <summary>
    ''' 項目データをヘッダー項目に反映する(タブストップ、カーソル移動順 1:項目の順番)
    ''' </summary>
    Private Sub sub画面項目セット処理()
        For i As Integer = 1 To C_MAX_項目
            ' Any nonzero intTabStop enables tab stop.
            mctrlKey(i).TabStop = (modH0501MT.gudt項目Data(i).intTabStop <> 0)
            '順番は2つおき：返品元伝票日付がレジ番号の次に入る
            If modH0501MT.gintCursorOrderType = 1 Then fncKeyTabControl(i).TabIndex = modH0501MT.gudt項目Data(i).intIndex * 2
        Next
        ' Item indexes are doubled, so a free slot follows each item. The return-source date takes
        ' the register's index + 1. Example: register index 4 gives 8, the date 9, and the next
        ' item 10.
        If modH0501MT.gintCursorOrderType = 1 Then txt返品元伝票日付.TabIndex = txtRegi.TabIndex + 1
        ' The receipt checkbox follows the print checkbox's tab-stop setting.
        chkReceipt.TabStop = chkPrint.TabStop
    End Sub

    ''' <summary>
    ''' ヘッダーのタブ順に並ぶコントロール(納品書印刷は grpPrint の中)
    ''' </summary>
    Private Function fncKeyTabControl(ByVal i As Integer) As Control
        ' TabIndex only orders siblings, so an item inside grpPrint is ordered among header items
        ' by the group's own index.
        Return If(mctrlKey(i).Parent Is grpPrint, grpPrint, mctrlKey(i))
    End Function

#End Region

#Region "ヘッダー項目の制御"

    ''' <summary>
    ''' ヘッダー項目の初期化。初期値区分 0:現行(既定値に戻す) 1:最後(前の値を残す)、
    ''' blnKeyInit(最初)は全て既定値
    ''' </summary>
    Private Sub subInit_KeyControl(ByVal blnKeyInit As Boolean)
        For i As Integer = 1 To C_MAX_項目
            ' Items with init 1 keep their current value unless this is the first initialization.
            If blnKeyInit OrElse modH0501MT.gudt項目Data(i).intInit = 0 Then
                Dim strNew As String = modH0501MT.gudt項目Data(i).strNewSet
                Select Case i
                    Case KeyCtrl.区分
                        ' Clamps to 0 or 1; for example "5" gives 1 and "-1" gives 0. Index 1 is
                        ' what subShow返品元伝票日付 treats as a return.
                        cboKUBUN.SelectedIndex = Math.Max(0, Math.Min(1, fncCheck_CInt(strNew)))
                    Case KeyCtrl.納品書印刷
                        ' A non-empty strNewSet must be text CBool accepts (True/False or a
                        ' number). Hidden checkboxes always end up unchecked.
                        chkPrint.Checked = (strNew <> "" AndAlso CBool(strNew)) And chkPrint.Visible
                        chkReceipt.Checked = (strNew <> "" AndAlso CBool(strNew)) And chkReceipt.Visible
                    Case KeyCtrl.店舗
                        ' Empty falls back to the ini store. A disabled store box is left
                        ' untouched.
                        If txtTenpo.Enabled Then txtTenpo.Text = If(strNew = "", gintIni店舗.ToString, strNew)
                    Case KeyCtrl.担当者
                        ' glngIni担当者 is updated by subTANTO_OK, so an empty setting repeats the
                        ' last accepted operator.
                        txtTanto.Text = If(strNew = "", glngIni担当者.ToString, strNew)
                    Case KeyCtrl.売上日付
                        txtDDate.Text = If(strNew = "", Today.ToString("yyyy/MM/dd"), strNew)
                    Case KeyCtrl.レジ番号
                        ' When empty, the register keeps the value set by the mode setup.
                        If strNew <> "" Then txtRegi.Text = strNew
                    Case Else
                        mctrlKey(i).Text = strNew
                End Select
            End If
        Next
        ' Runs after all values are set. The return-date step copies txtDDate, so it must follow
        ' the sale-date assignment.
        Call subShowHeddaName()
        Call subShow返品元伝票日付()
    End Sub

    ''' <summary>
    ''' ヘッダーの最初の項目(タブ順で入力できるもの)にフォーカスを移す
    ''' </summary>
    Private Sub subSetFocus_KeyControl()
        Dim intFirst As Integer = 0
        For i As Integer = 1 To C_MAX_項目
            Dim ctrl As Control = mctrlKey(i)
            ' Picks the enabled, visible, tab-stop item with the smallest TabIndex; on a tie the
            ' lower item number wins. Items in grpPrint compare by the group's index.
            If ctrl.Enabled AndAlso ctrl.Visible AndAlso ctrl.TabStop AndAlso (intFirst = 0 OrElse fncKeyTabControl(i).TabIndex < fncKeyTabControl(intFirst).TabIndex) Then intFirst = i
        Next
        ' No focus change when no item qualifies.
        If intFirst > 0 Then mctrlKey(intFirst).Focus()
    End Sub

    ''' <summary>
    ''' 店舗・顧客・客層・担当者の名称を表示する
    ''' </summary>
    Private Sub subShowHeddaName()
        lblTenpoNM.Text = fncGetNM_MyTable(gdtbTENPO, fncCheck_CInt(txtTenpo.Text))
        lbl客層NM.Text = fncGetNM_MyTable(gdtbKYAKUSOU, fncCheck_CInt(txt客層.Text))
        lblTantoNM.Text = fncGetNM_MyTable(gdtbTANTO, fncCheck_CLng(txtTanto.Text))
        ' Customer labels are cleared first so a previous customer's name, discount or memo never
        ' stays shown.
        lbl顧客NM.Text = ""
        lbl顧客値引率.Text = ""
        lbl顧客備考.Text = ""
        ' The customer lookup runs only for a nonzero code and an open connection.
        If fncCheck_CLng(txt顧客.Text) <> 0 AndAlso gobjKmf.mcnnMate IsNot Nothing Then
            gobjKmf.mintKaisya = gintIni会社
            If gobjKmf.fncGetByCCD(fncCheck_CLng(txt顧客.Text)) Then
                lbl顧客NM.Text = gobjKmf.mudtKMF(0).mstrNM
                lbl顧客値引率.Text = gobjKmf.mudtKMF(0).mdecNBRITU.ToString("0")
                lbl顧客備考.Text = gobjKmf.mudtKMF(0).mstrBIKO
            Else
                ' This label text is the signal fncCheck_HeddaKeyValue uses to reject an unknown
                ' customer.
                lbl顧客NM.Text = "未登録"
            End If
        End If
    End Sub

    ''' <summary>
    ''' Leaving any of the four code boxes refreshes every name label.
    ''' </summary>
    Private Sub HeddaName_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTenpo.Leave, txt顧客.Leave, txt客層.Leave, txtTanto.Leave
        Call subShowHeddaName()
    End Sub

    ''' <summary>
    ''' 返品の時だけ返品元伝票日付を表示する
    ''' </summary>
    Private Sub subShow返品元伝票日付()
        Dim bln返品 As Boolean = (cboKUBUN.SelectedIndex = 1)
        txt返品元伝票日付.Visible = bln返品
        lbl返品元伝票日付.Visible = bln返品
        ' The sale date is copied only into an empty box. A return-source date already entered is
        ' kept even if the sale date changes later.
        If bln返品 AndAlso txt返品元伝票日付.Text = "" Then txt返品元伝票日付.Text = txtDDate.Text
    End Sub

    ''' <summary>
    ''' ヘッダーのキー項目のチェック(店舗・担当者・顧客・売上日付・伝票番号)
    ''' </summary>
    Private Function fncCheck_HeddaKeyValue() As Boolean
        Dim strMsg As String = ""
        Dim ctrlNG As Control = Nothing
        Dim intDDate As Integer = fncCheck_CInt(txtDDate.Text)

        ' The checks run in order and only the first failure is reported.
        If fncGetNM_MyTable(gdtbTENPO, fncCheck_CInt(txtTenpo.Text)) = C_NM_NG Then
            strMsg = "店舗が未登録です。" : ctrlNG = txtTenpo
        ElseIf fncCheck_CLng(txt顧客.Text) <> 0 AndAlso lbl顧客NM.Text = "未登録" Then
            strMsg = "顧客が未登録です。" : ctrlNG = txt顧客
        ElseIf fncGetNM_MyTable(gdtbTANTO, fncCheck_CLng(txtTanto.Text)) = C_NM_NG Then
            strMsg = modMessage.gstrMsg担当者未登録 & "です。" : ctrlNG = txtTanto
        ElseIf Not Date.TryParseExact(intDDate.ToString("00000000"), "yyyyMMdd", Nothing, Globalization.DateTimeStyles.None, Nothing) Then
            strMsg = "売上日付が正しくありません。" : ctrlNG = txtDDate
        ElseIf gblnEnableLockDate_DDate AndAlso intDDate <= gintLockDate Then
            ' Both values are compared as yyyyMMdd integers, so a date equal to the lock date is
            ' also refused.
            strMsg = "売上日付が締め日(" & Format(gintLockDate, "0000/00/00") & ")以前です。" : ctrlNG = txtDDate
        ElseIf fncCheck_CInt(txtDenp.Text) <= 0 Then
            strMsg = "伝票番号を入力してください。" : ctrlNG = txtDenp
        End If

        If strMsg = "" Then Return True
        MessageBox.Show(strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        ' Focus moves to the offending box only if it is enabled.
        If ctrlNG.Enabled Then ctrlNG.Focus()
        Return False
    End Function

    ''' <summary>
    ''' ヘッダーの終わり：新規はチェックして明細の1行目へ、変更・削除は伝票を読み込む
    ''' </summary>
    Private Sub subHeddaEnd()
        If Not fncCheck_HeddaKeyValue() Then Return

        If genmMode = 処理Mode.新規 Then
            ' In new mode an existing slip with the same key stops here, before the grid opens.
            If fncGetDenpCount(False) > 0 Then
                MessageBox.Show("既にこの伝票はあります。", "確認", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtDenp.Focus()
                Return
            End If
            Call sub処理区分Fkey設定(genmMode)
            ' The grid is reset to a single row and the cursor placed in row 0's JAN cell.
            mrsMeisai.RowCount = 1
            mrsMeisai.Focus()
            mrsMeisai.CurrentCellPosition = New CellPosition(0, "JAN")
        ElseIf fncGet_1伝票() Then
            Call sub表示_1伝票()
        End If
    End Sub

    Private Sub cboKUBUN_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles cboKUBUN.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            ' Visibility is refreshed before moving on, so a date box that has just become visible
            ' can receive the focus next.
            Call subShow返品元伝票日付()
            Me.SelectNextControl(cboKUBUN, True, True, True, True)
        End If
    End Sub

    Private Sub chkPrint_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles chkPrint.KeyDown, chkReceipt.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            ' Enter acts like Tab: forward, tab stops only, nested controls included, wrapping at
            ' the end.
            Me.SelectNextControl(DirectCast(sender, Control), True, True, True, True)
        End If
    End Sub

    Private Sub txtDenp_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtDenp.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            ' Names and return-date visibility are refreshed first because subHeddaEnd's checks
            ' read those labels.
            Call subShowHeddaName()
            Call subShow返品元伝票日付()
            Call subHeddaEnd()
        End If
    End Sub

#End Region

#Region "小計値引"

    Private Sub txt小計値引_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt小計値引.GotFocus
        CntFP.mcntFPstrMsg = "小計値引額を入力してください。"
        CntFP.cntsubFP_Disp(FPDISP.MSG_ONLY)
    End Sub

    Private Sub txt小計値引_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txt小計値引.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            ' Enter returns focus to the detail grid rather than the next control.
            mrsMeisai.Focus()
        End If
    End Sub

    Private Sub txt小計値引_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt小計値引.LostFocus
        ' Reformats with thousands separators, for example 12345 → "12,345" and empty → "0", then
        ' recalculates the totals.
        txt小計値引.Text = Format(fncCheck_CLng(txt小計値引.Text), "#,###,##0")
        Call subTotal_Mrs(False)
    End Sub

#End Region

#Region "共通関数"

    ''' <summary>
    ''' 端数処理：intMode 0:切り捨て 1:四捨五入 2:切り上げ(負数は絶対値で)、intDigits は小数桁
    ''' </summary>
    Public Function fncRound(ByVal decValue As Decimal, ByVal intDigits As Integer, ByVal intMode As Integer) As Decimal
        ' The scale is 10 to the power of the digits, e.g. 100 for 2 digits.
        Dim decScale As Decimal = CDec(10 ^ intDigits)
        Select Case intMode
            Case 1
                ' Halves round away from zero: 2.5 → 3 and -2.5 → -3 at 0 digits.
                Return Math.Round(decValue, intDigits, MidpointRounding.AwayFromZero)
            Case 2
                ' Rounds up on the absolute value, then restores the sign: 1.21 → 1.3 and -1.21 →
                ' -1.3 at 1 digit.
                Return Math.Sign(decValue) * Math.Ceiling(Math.Abs(decValue) * decScale) / decScale
            Case Else
                ' Any other mode truncates toward zero: 1.29 → 1.2 and -1.29 → -1.2 at 1 digit.
                Return Math.Truncate(decValue * decScale) / decScale
        End Select
    End Function

    ''' <summary>
    ''' 税区分(0:外税 1:内税 2:非課税)と税率から税の表示名を作る
    ''' </summary>
    Public Function fncGetTaxName(ByVal intTAXKUBN As Integer, ByVal decTAXRATE As Decimal) As String
        ' For example, rate 8 gives "外8%" and 8.5 gives "内8.5%"; any kind other than 0 or 1 gives
        ' 非課税.
        Select Case intTAXKUBN
            Case 0 : Return "外" & decTAXRATE.ToString("0.#") & "%"
            Case 1 : Return "内" & decTAXRATE.ToString("0.#") & "%"
            Case Else : Return "非課税"
        End Select
    End Function

    ''' <summary>
    ''' プリンターが無ければ既定のプリンター
    ''' </summary>
    Private Function fncCheckPrinter(ByVal strPrinter As String) As String
        ' Only an exact name match counts; otherwise the default printer's name is returned.
        For Each strName As String In System.Drawing.Printing.PrinterSettings.InstalledPrinters
            If strName = strPrinter Then Return strPrinter
        Next
        Return New System.Drawing.Printing.PrinterSettings().PrinterName
    End Function

    ''' <summary>
    ''' JAN(13桁・8桁)のチェックデジットのチェック。blnCancel の時はメッセージを出さない
    ''' </summary>
    Private Function fncCheckJAN_Tool(ByVal strJAN As String, ByVal blnCancel As Boolean) As Boolean
        If (strJAN.Length = 13 OrElse strJAN.Length = 8) AndAlso IsNumeric(strJAN) Then
            ' An 8-digit code is left-padded to 13 and its first 12 digits are passed as a number.
            ' The code is accepted only if mlngOutJAN equals the whole code as a number.
            gobj共通JAN.mlngInJAN = CLng(strJAN.PadLeft(13, "0"c).Substring(0, 12))
            If gobj共通JAN.fncＪＡＮ_Chk_Add() AndAlso gobj共通JAN.mlngOutJAN = CLng(strJAN) Then Return True
        End If
        ' With blnCancel set, a failure returns False silently.
        If Not blnCancel Then
            MessageBox.Show("商品コード(JAN)が正しくありません。", "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
        Return False
    End Function

#End Region

End Class
