' Event handlers for a sales slip form, covering header fields for store, customer, customer
' segment, staff and dates, plus a MultiRow detail grid. The header text boxes open a master
' search through fnc検索ByMasterGet on Home or double-click and write the chosen code back. When no
' code is chosen, several of them rebuild the name label from a local lookup table. Focus handlers
' push a guidance message to CntFP, and gblnFlgGuidMsg残す skips that once. Grid handlers mirror
' delete checks into gudtMeisai, cap the row count, reroute arrow keys, resolve EOS codes into JAN
' codes, and accept or reject cell values through fncCheckSet_MrsValue. EditingControl_KeyDown and
' EditingControl_DoubleClick have no Handles clause, so they only run once attached to the grid's
' editing control with AddHandler.
Imports GrapeCity.Win.MultiRow

Partial Public Class frmH0501MT
    Inherits System.Windows.Forms.Form

    '************************************************************
    ' 宣言部
    '************************************************************

    '************************************************************
    ' イベント
    '************************************************************

    ' *****************************************************
    '   txt返品元伝票日付    フォーカス取得
    ' *****************************************************
    Private Sub txt返品元伝票日付_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt返品元伝票日付.GotFocus

        ' The flag keeps the current guidance message through exactly one focus change: it is
        ' cleared here and the prompt below is skipped.
        If gblnFlgGuidMsg残す = True Then
            gblnFlgGuidMsg残す = False
            Exit Sub
        End If

        ' This date box is not in HeddaControl_GotFocus, so it gets a fixed prompt instead of one
        ' read from gudt項目Data by Tag.
        CntFP.mcntFPstrMsg = "返品元伝票日付を設定してください。Homeｷｰ 又は ﾀﾞﾌﾞﾙｸﾘｯｸでｶﾚﾝﾀﾞｰ表示"

        CntFP.cntsubFP_Disp(FPDISP.MSG_ONLY)
    End Sub

    ' **********************************************************
    '       各EnterキーでのFAnctionボタン,メッセージ等設定
    ' **********************************************************
    '
    ' Nameプロパティでselect caseの値を変更する必要あり 
    ' CntFPで読み込む項目Data番号も変更する必要あり 
    ' **********************************************************
    Private Sub HeddaControl_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkPrint.GotFocus, chkReceipt.GotFocus, cboKUBUN.GotFocus, txtBiko.GotFocus,
        txtDDate.GotFocus, txtDenp.GotFocus, txtRegi.GotFocus, txtTenpo.GotFocus, txtTanto.GotFocus, txt顧客.GotFocus, txt客層.GotFocus

        If gblnFlgGuidMsg残す = True Then
            gblnFlgGuidMsg残す = False
            Exit Sub
        End If

        ' Each listed control's Tag must hold an integer index into gudt項目Data. For example, Tag
        ' "3" shows gudt項目Data(3).strMemo1. CInt throws on an empty or non-numeric Tag.
        CntFP.mcntFPstrMsg = gudt項目Data(CInt(DirectCast(sender, Control).Tag)).strMemo1

        CntFP.cntsubFP_Disp(FPDISP.MSG_ONLY)

        ' This is an exact type comparison, so only a plain CheckBox is highlighted, and a
        ' CheckBox subclass would not match. chk_Leave resets the highlight to Transparent.
        If sender.GetType = GetType(CheckBox) Then
            DirectCast(sender, Control).BackColor = Color.Orange
        End If
    End Sub

#Region "伝票チェック"
    ' *****************************************************
    '   チェックボックスを選択時、該当項目の背景色設定
    ' *****************************************************
    Private Sub chk_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkPrint.Leave, chkReceipt.Leave
        ' Undoes the orange highlight set by HeddaControl_GotFocus when the check box gained
        ' focus.
        DirectCast(sender, Control).BackColor = Color.Transparent
    End Sub

#End Region

#Region "テキストチェック"

#Region "決算店"

    ''' <summary>
    ''' Home opens the master search with index 3 for stores. A return above -1 means a code was
    ''' chosen. Otherwise the name label is rebuilt from gdtbTENPO using the code already typed, so
    ''' the label still matches the text after a cancelled search.
    ''' </summary>
    Private Sub txtTenpo_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtTenpo.KeyDown

        If (e.KeyCode = Keys.Home) Then            'ホームキー押下

            Dim intIDX As Integer
            Dim val As Long

            intIDX = 3

            val = fnc検索ByMasterGet(intIDX, Me.lblTenpoNM)
            If -1 < val Then            '選択された値あり
                Me.txtTenpo.Text = val.ToString()
            Else
                Me.lblTenpoNM.Text = fncGetNM_MyTable(gdtbTENPO, fncCheck_CInt(Me.txtTenpo.Text))
            End If

        End If

        ' This sits outside the Home test, so the name label is repainted on every key press in
        ' the box.
        Me.lblTenpoNM.Refresh()

    End Sub

    ''' <summary>
    ''' Shared by a double-click on the box and a click on lblTenpoCD. It does nothing while
    ''' txtTenpo is disabled, so a locked field cannot be changed through the label. A chosen code
    ''' moves focus on to txt顧客, while a cancel keeps focus in txtTenpo.
    ''' </summary>
    Private Sub txtTenpo_DoubleClick(sender As Object, e As System.EventArgs) Handles txtTenpo.DoubleClick, lblTenpoCD.Click

        Dim intIDX As Integer
        Dim val As Long

        intIDX = 3
        If Me.txtTenpo.Enabled Then

            val = fnc検索ByMasterGet(intIDX, Me.lblTenpoNM)
            If -1 < val Then            '選択された値あり
                Me.txtTenpo.Text = val.ToString()
                Me.txt顧客.Focus()
            Else
                Me.lblTenpoNM.Text = fncGetNM_MyTable(gdtbTENPO, fncCheck_CInt(Me.txtTenpo.Text))
                Me.txtTenpo.Focus()
            End If

            Me.lblTenpoNM.Refresh()
        End If

    End Sub
#End Region

#Region "顧客"

    ''' <summary>
    ''' The customer search uses index 22. Unlike the store field, a cancelled search leaves both
    ''' the text and lbl顧客NM as they were, and the label is not refreshed.
    ''' </summary>
    Private Sub txt顧客_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txt顧客.KeyDown

        If (e.KeyCode = Keys.Home) Then            'ホームキー押下

            Dim intIdx As Integer
            Dim val As Long

            Dim CustomerCheck As Boolean = True
            intIdx = 22

            val = fnc検索ByMasterGet(intIdx, Me.lbl顧客NM)
            If -1 < val Then            '選択された値あり
                Me.txt顧客.Text = val.ToString()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Same search as the Home key, reachable from the box or the lbl顧客CCD label. It only runs
    ''' while txt顧客 is enabled and does not move focus.
    ''' </summary>
    Private Sub txt顧客_DoubleClick(sender As Object, e As System.EventArgs) Handles txt顧客.DoubleClick, lbl顧客CCD.Click

        Dim intIdx As Integer
        Dim val As Long
        Dim CustomerCheck As Boolean = True
        intIdx = 22

        If Me.txt顧客.Enabled Then

            val = fnc検索ByMasterGet(intIdx, Me.lbl顧客NM)
            If -1 < val Then            '選択された値あり
                Me.txt顧客.Text = val.ToString()
            End If
        End If

    End Sub
#End Region

#Region "顧客属性1"

    ''' <summary>
    ''' The customer segment search uses index 13, with gdtbKYAKUSOU as the fallback table for the
    ''' name when nothing is chosen.
    ''' </summary>
    Private Sub txt客層_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txt客層.KeyDown

        If (e.KeyCode = Keys.Home) Then                'ホームキー押下

            Dim intIdx As Integer = 13
            Dim val As Long

            val = fnc検索ByMasterGet(intIdx, Me.lbl客層NM)
            If -1 < val Then            '選択された値あり

                Me.txt客層.Text = val.ToString()

            Else
                Me.lbl客層NM.Text = fncGetNM_MyTable(gdtbKYAKUSOU, fncCheck_CInt(Me.txt客層.Text))

            End If

            Me.lbl客層NM.Refresh()

        End If

    End Sub

    ''' <summary>
    ''' A chosen code moves focus on to txtTanto. A cancel rebuilds the name from gdtbKYAKUSOU and
    ''' keeps focus here.
    ''' </summary>
    Private Sub txt客層_DoubleClick(sender As Object, e As System.EventArgs) Handles txt客層.DoubleClick, lbl客層CD.Click
        Dim intIdx As Integer = 13
        Dim val As Long
        If Me.txt客層.Enabled Then

            val = fnc検索ByMasterGet(intIdx, Me.lbl客層NM)
            If -1 < val Then            '選択された値あり
                Me.txt客層.Text = val.ToString()
                Me.txtTanto.Focus()
            Else
                Me.lbl客層NM.Text = fncGetNM_MyTable(gdtbKYAKUSOU, fncCheck_CInt(Me.txt客層.Text))
                Me.txt客層.Focus()
            End If
            Me.lbl客層NM.Refresh()
        End If
    End Sub

#End Region

#Region "担当者名"

    ''' <summary>
    ''' The staff search uses index 14, with gdtbTANTO as the fallback table for the name.
    ''' </summary>
    Private Sub txtTanto_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtTanto.KeyDown

        If (e.KeyCode = Keys.Home) Then                'ホームキー押下

            Dim intIdx As Integer
            Dim val As Long

            intIdx = 14
            val = fnc検索ByMasterGet(intIdx, Me.lblTantoNM)

            If -1 < val Then            '選択された値あり

                Me.txtTanto.Text = val.ToString()
            Else
                Me.lblTantoNM.Text = fncGetNM_MyTable(gdtbTANTO, fncCheck_CInt(Me.txtTanto.Text))

            End If

            Me.lblTantoNM.Refresh()
        End If

    End Sub

    ''' <summary>
    ''' A chosen code moves focus on to txtBiko. A cancel rebuilds the name from gdtbTANTO and keeps
    ''' focus in txtTanto.
    ''' </summary>
    Private Sub txtTanto_DoubleClick(sender As Object, e As System.EventArgs) Handles txtTanto.DoubleClick, lblTantoCD.Click
        Dim intIdx As Integer
        Dim val As Long

        intIdx = 14

        If Me.txtTanto.Enabled Then

            val = fnc検索ByMasterGet(intIdx, Me.lblTantoNM)

            If -1 < val Then            '選択された値あり

                Me.txtTanto.Text = val.ToString()
                Me.txtBiko.Focus()
            Else
                Me.lblTantoNM.Text = fncGetNM_MyTable(gdtbTANTO, fncCheck_CInt(Me.txtTanto.Text))
                Me.txtTanto.Focus()

            End If
            Me.lblTantoNM.Refresh()
        End If

    End Sub

#End Region

#End Region

#Region "コンボボックス"

#Region "決算店"
    ''' <summary>
    ''' While the list is open, the combo is widened by the width of its name label, and
    ''' DropDownClosed subtracts the same amount. For example, with a 60 wide combo and a 150 wide
    ''' label, it becomes 210 wide and then 60 again. This only balances if the label width does not
    ''' change in between.
    ''' </summary>
    Private Sub cboTenpo_DropDown(sender As Object, e As EventArgs) Handles cboTenpo.DropDown
        Me.cboTenpo.Width = Me.cboTenpo.Width + Me.lblTenpoNM.Width
    End Sub
    ''' <summary>
    ''' Closing the list always moves focus to txt顧客, whether or not an item was chosen.
    ''' </summary>
    Private Sub cboTenpo_DropDownClosed(sender As Object, e As EventArgs) Handles cboTenpo.DropDownClosed
        Me.cboTenpo.Width = Me.cboTenpo.Width - Me.lblTenpoNM.Width
        Me.txt顧客.Focus()
    End Sub

    ''' <summary>
    ''' SelectedIndex is used directly as a row index into gdtbTENPO, so the combo items must be in
    ''' the same order as that table's rows. The CD and NM columns go to the text box and the label.
    ''' </summary>
    Private Sub cboTenpo_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboTenpo.SelectionChangeCommitted

        txtTenpo.Text = gdtbTENPO.Rows(Me.cboTenpo.SelectedIndex)("CD").ToString
        Me.lblTenpoNM.Text = gdtbTENPO.Rows(Me.cboTenpo.SelectedIndex)("NM").ToString
        Me.txt顧客.Focus()
    End Sub

#End Region

#Region "客層"
    ''' <summary>
    ''' Same widen-and-restore pairing as the store combo, using lbl客層NM's width.
    ''' </summary>
    Private Sub cbo客層_DropDown(sender As Object, e As EventArgs) Handles cbo客層.DropDown
        Me.cbo客層.Width = Me.cbo客層.Width + Me.lbl客層NM.Width
    End Sub
    ''' <summary>
    ''' Closing always moves focus to txtTanto, the next header field.
    ''' </summary>
    Private Sub cbo客層_DropDownClosed(sender As Object, e As EventArgs) Handles cbo客層.DropDownClosed
        Me.cbo客層.Width = Me.cbo客層.Width - Me.lbl客層NM.Width
        Me.txtTanto.Focus()
    End Sub

    ''' <summary>
    ''' SelectedIndex indexes gdtbKYAKUSOU, so the combo must list that table's rows in the same
    ''' order.
    ''' </summary>
    Private Sub cbo客層_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cbo客層.SelectionChangeCommitted

        txt客層.Text = gdtbKYAKUSOU.Rows(Me.cbo客層.SelectedIndex)("CD").ToString
        Me.lbl客層NM.Text = gdtbKYAKUSOU.Rows(Me.cbo客層.SelectedIndex)("NM").ToString
        Me.txtTanto.Focus()
    End Sub

#End Region

#Region "担当者名"
    ''' <summary>
    ''' Same widen-and-restore pairing, using lblTantoNM's width.
    ''' </summary>
    Private Sub cboTanto_DropDown(sender As Object, e As EventArgs) Handles cboTanto.DropDown
        Me.cboTanto.Width = Me.cboTanto.Width + Me.lblTantoNM.Width
    End Sub
    ''' <summary>
    ''' Closing always moves focus to txtBiko.
    ''' </summary>
    Private Sub cboTanto_DropDownClosed(sender As Object, e As EventArgs) Handles cboTanto.DropDownClosed
        Me.cboTanto.Width = Me.cboTanto.Width - Me.lblTantoNM.Width
        Me.txtBiko.Focus()
    End Sub

    ''' <summary>
    ''' When gintTantoCheck is 1, the row is read from the combo's own DataSource, which must be a
    ''' DataTable or DirectCast throws. Otherwise gdtbTANTO is indexed directly. Either way,
    ''' SelectedIndex must line up with that table's rows.
    ''' </summary>
    Private Sub cboTanto_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboTanto.SelectionChangeCommitted

        If gintTantoCheck = 1 Then

            Dim dt As DataTable = DirectCast(Me.cboTanto.DataSource, DataTable)

            txtTanto.Text = dt.Rows(Me.cboTanto.SelectedIndex)("CD").ToString
            Me.lblTantoNM.Text = dt.Rows(Me.cboTanto.SelectedIndex)("NM").ToString

        Else

            txtTanto.Text = gdtbTANTO.Rows(Me.cboTanto.SelectedIndex)("CD").ToString
            Me.lblTantoNM.Text = gdtbTANTO.Rows(Me.cboTanto.SelectedIndex)("NM").ToString

        End If
        Me.txtBiko.Focus()
    End Sub

#End Region

#End Region

    ''------------------------------
    ''カレンダーのアイコン
    ''------------------------------
#Region "伝票日付関連クリック"

    ''' <summary>
    ''' subShowCalendar returns True only when a date was chosen, and only then does focus move on
    ''' to txtDenp. The double-click passes sender, while the label click below passes txtDDate
    ''' explicitly because its sender is the label.
    ''' </summary>
    Private Sub txtDDate_DoubleClick(sender As Object, e As EventArgs) Handles txtDDate.DoubleClick
        If modMyTool.subShowCalendar(sender, Me) Then
            '選択した場合のみ
            Me.txtDenp.Focus()
        End If
    End Sub

    Private Sub lblDDate_Click(sender As Object, e As EventArgs) Handles lblDDate.Click
        If modMyTool.subShowCalendar(Me.txtDDate, Me) Then
            '選択した場合のみ
            Me.txtDenp.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Home gives the same calendar as a double-click. Other keys are left to the text box.
    ''' </summary>
    Private Sub txtDDate_KeyDown(sender As Object, e As KeyEventArgs) Handles txtDDate.KeyDown
        If (e.KeyCode = Keys.Home) Then
            If modMyTool.subShowCalendar(sender, Me) Then
                '選択した場合のみ
                Me.txtDenp.Focus()
            End If
        End If
    End Sub

    '<< 20140827
    Private Sub txt返品元伝票日付_DoubleClick(sender As Object, e As EventArgs) Handles txt返品元伝票日付.DoubleClick
        ' For the return-source date, a chosen date moves focus on to txtDDate, the next field in
        ' the header order.
        If modMyTool.subShowCalendar(sender, Me) Then
            '選択した場合のみ
            Me.txtDDate.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Passes txt返品元伝票日付 itself, since this handler's sender is the label.
    ''' </summary>
    Private Sub lbl返品元伝票日付_Click(sender As Object, e As EventArgs) Handles lbl返品元伝票日付.Click
        If modMyTool.subShowCalendar(Me.txt返品元伝票日付, Me) Then
            '選択した場合のみ
            Me.txtDDate.Focus()
        End If
    End Sub

    Private Sub txt返品元伝票日付_KeyDown(sender As Object, e As KeyEventArgs) Handles txt返品元伝票日付.KeyDown
        If (e.KeyCode = Keys.Home) Then
            If modMyTool.subShowCalendar(sender, Me) Then
                '選択した場合のみ
                Me.txtDDate.Focus()
            End If
        End If
    End Sub
    '>> 20140827
#End Region

#Region "MultiRow(行)でレコードマウスクリック時（明細行チェックボックス、マスター）"

    ''' <summary>
    ''' Routes a double-click through the click handler so both events toggle the delete check the
    ''' same way.
    ''' </summary>
    Private Sub mrsMeisai_CellContentDoubleClick(ByVal sender As Object, ByVal e As CellEventArgs) Handles mrsMeisai.CellContentDoubleClick
        mrsMeisai_CellContentClick(sender, e)
    End Sub

    ''' <summary>
    ''' Only the chkDelete column acts here. The grid row is zero-based and gudtMeisai is read at
    ''' intRow + 1, so grid row 0 maps to element 1.
    ''' </summary>
    Private Sub mrsMeisai_CellContentClick(ByVal sender As Object, ByVal e As CellEventArgs) Handles mrsMeisai.CellContentClick
        Dim intRow As Integer = e.RowIndex

        Select Case e.CellName
            Case "chkDelete"
                ' Any value that converts to 0 becomes 1, and any other value becomes 0. The same
                ' value is stored in the array, and subTotal_Mrs then recomputes the totals so
                ' they follow the toggle.
                If CInt(mrsMeisai(intRow, "chkDelete").Value) = 0 Then
                    mrsMeisai(intRow, "chkDelete").Value = 1
                    gudtMeisai(intRow + 1).intchkDelete = 1
                Else
                    mrsMeisai(intRow, "chkDelete").Value = 0
                    gudtMeisai(intRow + 1).intchkDelete = 0
                End If
                subTotal_Mrs(False)
        End Select
    End Sub

#End Region

#Region "MultiRow 1セル内で数値をスピン要求されたときに表示する"

    ' *********************************************************
    '   他セルへ移る際の数値設定
    ' *********************************************************
    Private Sub mrsMeisai_CellEnter(ByVal sender As Object, e As CellEventArgs) Handles mrsMeisai.CellEnter
        Dim numEdit As NumericUpDown

        ' Cleared on each cell entry, and set to True again by mrsMeisai_CellValidating when it
        ' rejects a value.
        mblnFlgMrsNG = False

        ' Row indexes start at 0. With gintMaxGYO at 30, rows 0 to 29 are allowed, while entering
        ' row 30 shows the warning and moves back one row without cancelling the entry.
        If gintMaxGYO <= e.RowIndex Then
            Dim strMsg2 As String
            strMsg2 = "登録は最大 " + CStr(gintMaxGYO) + "行までです。  追加出来ません。"
            Windows.Forms.MessageBox.Show(strMsg2,
               "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            ' 直前のセルへ (キャンセルはせず)
            SelectionActions.MoveToPreviousRow.Execute(mrsMeisai)

            Exit Sub

        End If

        ' mstrNextFocus names a column to jump to on the next cell entry, and it is cleared once
        ' used. While mbln商品緊急登録 is True, the request is neither applied nor cleared, so it
        ' carries over to a later entry.
        If mstrNextFocus <> "" Then    '<< 20140827
            If mbln商品緊急登録 = False Then   '<< 20150309

                ' A BUMON request is only applied when that row's BUMON cell is selectable, while
                ' any other column name is always applied.
                If mstrNextFocus <> "BUMON" Or
                   (mstrNextFocus = "BUMON" And mrsMeisai(e.RowIndex, "BUMON").Selectable = True) Then
                    '追加　20150109 転送データありで部門に名称のみ表示の場合はカーソル位置変更しない

                    Me.mrsMeisai.CurrentCellPosition = New CellPosition(e.RowIndex, mstrNextFocus)
                End If

                mstrNextFocus = ""
            End If                              '<< 20150309
        End If                                          '<< 20140827

        ' For a numeric editor, selecting from 0 with length 100 highlights the whole value, so
        ' typing replaces it.
        numEdit = TryCast(mrsMeisai.EditingControl, NumericUpDown)

        If numEdit IsNot Nothing Then
            numEdit.Select(0, 100)
        End If
        ' The prompt is picked by column name. Columns not listed keep the previous message, but
        ' it is still redisplayed below.
        Select Case mrsMeisai.CurrentCell.Name
            Case "JAN"
                Me.CntFP.mcntFPstrMsg = "商品コードを入力して下さい。 Homeｷｰ 又は ﾀﾞﾌﾞﾙｸﾘｯｸ で商品検索"
            Case "BUMON"
                Me.CntFP.mcntFPstrMsg = "部門コードを入力して下さい。 Homeｷｰ 又は ﾀﾞﾌﾞﾙｸﾘｯｸ で商品検索"
            Case "KOSU"
                Me.CntFP.mcntFPstrMsg = "数量を入力してください"
            Case "HKIN"
                Me.CntFP.mcntFPstrMsg = "標準売価を確認、入力してください"
            Case "WARIBIKI"
                Me.CntFP.mcntFPstrMsg = "割引率を確認、入力してください"
            Case "URKIN"
                Me.CntFP.mcntFPstrMsg = "売上単価を確認、入力してください"
            Case "NEBIKI"
                Me.CntFP.mcntFPstrMsg = "値引金額を確認、入力してください"
            Case "chkDelete"
                ' In new-slip mode a checked row is simply not registered, so the wording differs
                ' from the delete wording used in other modes.
                If genmMode = 処理Mode.新規 Then
                    Me.CntFP.mcntFPstrMsg = "この行を取り消す（登録しない）場合、チェックして下さい"
                Else
                    Me.CntFP.mcntFPstrMsg = "この行を削除する場合、チェックして下さい"
                End If
        End Select
        Me.CntFP.cntsubFP_Disp(FPDISP.MSG_ONLY)
    End Sub

    ''' <summary>
    ''' The current row index is read once and reused for the EOS cell and the quantity check below.
    ''' </summary>
    Private Sub EditingControl_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)

        '行インデックス番号
        If mrsMeisai.CurrentRow Is Nothing Then Exit Sub
        Dim intIdx As Integer = mrsMeisai.CurrentRow.Index
        Dim curJan As Object    'コントロールからDownCastした数値の設定値
        Dim objEOS As frmEosCode    'フォーム

        Select Case e.KeyCode   'キー
            Case Keys.Left
                ' Left from KOSU first commits the edit. If the quantity then reads 0, the key is
                ' left to the grid's default handling. Otherwise the cursor jumps back to JAN.
                ' Left from WARIBIKI and Right from URKIN form a pair that steps between those two
                ' columns.
                If mrsMeisai.CurrentCell.Name = "KOSU" Then
                    mrsMeisai.EndEdit()
                    If fncCheck_CInt(mrsMeisai.Item(intIdx, "KOSU").DisplayText) = 0 Then Exit Sub

                    mrsMeisai.CurrentCellPosition = New CellPosition(mrsMeisai.CurrentRow.Index, "JAN")
                    e.Handled = True    'イベントフラグ
                ElseIf mrsMeisai.CurrentCell.Name = "WARIBIKI" Then
                    mrsMeisai.CurrentCellPosition = New CellPosition(mrsMeisai.CurrentRow.Index, "URKIN")
                    e.Handled = True    'イベントフラグ
                End If

            Case Keys.Right
                If mrsMeisai.CurrentCell.Name = "JAN" Then
                    ' Right from JAN only skips to KOSU once a nonzero code has been entered.
                    If CLng(mrsMeisai.CurrentRow("JAN").Value) <> 0 Then
                        mrsMeisai.CurrentCellPosition = New CellPosition(mrsMeisai.CurrentRow.Index, "KOSU")
                        e.Handled = True    'イベントフラグ
                    End If
                ElseIf mrsMeisai.CurrentCell.Name = "URKIN" Then
                    mrsMeisai.CurrentCellPosition = New CellPosition(mrsMeisai.CurrentRow.Index, "WARIBIKI")
                    e.Handled = True    'イベントフラグ
                End If

            ' Plus treats the number typed in the JAN cell as an EOS code. GetJanFromEosCode
            ' returning 1 means found, and the code is replaced by gstrJan. Returning 0 shows a
            ' not-found message. Any other result opens the dialog, and a Yes result is treated
            ' like 1. A value of 0 or less skips all of this.
            Case Keys.Add, Keys.Oemplus 'サブテンキー[+] 標準テンキー[OemPlus]が+
                curJan = CType(sender, NumericUpDownEditingControl).Value 'コントロールからDownCastした数値を取得してJAN
                If mrsMeisai.CurrentCell.Name = "JAN" Then
                    If 0 < CLng(curJan) Then 'ジャン値が存在する場合
                        objEOS = New frmEosCode() 'フォームを初期化
                        Dim kekka As Integer = 0 'フォームから値を受け取る
                        kekka = objEOS.GetJanFromEosCode(CLng(curJan), fncCheck_CInt(txtTenpo.Text), 0) '店舗/商品有無を確認
                        If kekka = 1 Then 'jan存在
                            mrsMeisai.Item(intIdx, "EOS").Value = "EOSｺｰﾄﾞ: " + curJan.ToString '行に"EOSｺｰﾄﾞ: "+curJANを表示 
                            CType(sender, NumericUpDownEditingControl).Value = CDec(objEOS.gstrJan)
                            ' mblnEOS is True only while MoveToNextCell runs. That move triggers
                            ' the row check, so handlers raised during it can tell the JAN came
                            ' from an EOS lookup.
                            mblnEOS = True '<< 20150301
                            SelectionActions.MoveToNextCell.Execute(mrsMeisai)   '★★ここでイベント発生  Rowチェック 次の列へ移動
                            mblnEOS = False '<< 20150301
                            e.Handled = True 'イベントを終了
                        ElseIf kekka = 0 Then  'jan不在
                            Dim strMsg2 As String
                            strMsg2 = "このＥＯＳコードはありません"
                            Windows.Forms.MessageBox.Show(strMsg2, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            e.Handled = True 'イベントフラグ
                        Else 'Else(店舗情報がなかった場合)検索画面を起動しFormから戻り値を取得
                            If objEOS.ShowDialog() = DialogResult.Yes Then
                                mrsMeisai.Item(intIdx, "EOS").Value = "EOSｺｰﾄﾞ: " + curJan.ToString
                                CType(sender, NumericUpDownEditingControl).Value = CDec(objEOS.gstrJan)
                                mblnEOS = True '<< 20150301
                                SelectionActions.MoveToNextCell.Execute(mrsMeisai)   '★★ここでイベント発生  Rowチェック 次の列へ移動
                                mblnEOS = False '<< 20150301
                                e.Handled = True 'イベントフラグ
                            End If
                        End If
                        ' The EOS form is disposed after every outcome, including a dialog that
                        ' was closed without Yes.
                        objEOS.Dispose()
                    End If
                End If

            Case Keys.Down, Keys.Up, Keys.End
                '↓↑キー無効

            Case Keys.Home      'Homeキー対応
                ' Home on JAN opens the product picker in single-select mode, using the company,
                ' the store typed in txtTenpo and the store lock setting. On OK, the first
                ' selected product code replaces the editor value and the cursor moves on.
                Dim SyouhinForm As frmSYOHN_SELECT.mFrmSYOHN_SELECT
                Dim bumonCD As Integer
                If mrsMeisai.CurrentCell.Name = "JAN" Then
                    SyouhinForm = New frmSYOHN_SELECT.mFrmSYOHN_SELECT

                    With SyouhinForm
                        .CommDB = gobjCommDB
                        .mintInKaisya = gintIni会社
                        .mintInTENPO = fncCheck_CInt(Me.txtTenpo.Text)
                        .mblnMultiSelect = False
                        .mbln初期表示 = False
                        .mintSyohnTenpoLock = gintSyohnTenpoLock
                    End With

                    SyouhinForm.ShowDialog()

                    ' Repaints the form after the modal picker closes, before the result is
                    ' applied.
                    Me.Refresh()

                    '値あり
                    If SyouhinForm.mblnOutFlag = True Then
                        CType(sender, NumericUpDownEditingControl).Value = SyouhinForm.mudtOutSYOHN(0).lngCD
                        SelectionActions.MoveToNextCell.Execute(mrsMeisai)  'next Cell
                        e.Handled = True
                    End If
                    SyouhinForm.Dispose()
                End If

                If mrsMeisai.CurrentCell.Name = "BUMON" Then    '部門コード
                    ' Master index 5 is the department search. The Long result is narrowed with
                    ' CInt, and -1 still means nothing was chosen.
                    bumonCD = CInt(fnc検索ByMasterGet(5, Nothing))
                    If -1 < bumonCD Then            '選択された値あり
                        CType(sender, NumericUpDownEditingControl).Value = bumonCD
                        mrsMeisai.Focus()
                        SelectionActions.MoveToNextCell.Execute(mrsMeisai)  'next Cell
                    End If
                End If

        End Select
    End Sub
#End Region

#Region "商品検索呼出し"    '< 20140827
    ''' <summary>
    ''' A double-click in the editor does the same as Home for the JAN and BUMON columns, so both
    ''' entry paths lead to the same searches.
    ''' </summary>
    Private Sub EditingControl_DoubleClick(ByVal sender As Object, ByVal e As EventArgs)

        Select Case mrsMeisai.CurrentCell.Name
            Case "JAN"
                '商品検索
                Dim SyouhinForm As frmSYOHN_SELECT.mFrmSYOHN_SELECT
                SyouhinForm = New frmSYOHN_SELECT.mFrmSYOHN_SELECT

                With SyouhinForm
                    .CommDB = gobjCommDB
                    .mintInKaisya = gintIni会社
                    .mintInTENPO = fncCheck_CInt(Me.txtTenpo.Text)
                    .mblnMultiSelect = False
                    .mbln初期表示 = False
                    .mintSyohnTenpoLock = gintSyohnTenpoLock
                End With

                SyouhinForm.ShowDialog()

                Me.Refresh()

                '値あり
                If SyouhinForm.mblnOutFlag = True Then
                    ' Only the first selected product is used, which matches mblnMultiSelect being
                    ' False.
                    CType(sender, NumericUpDownEditingControl).Value = SyouhinForm.mudtOutSYOHN(0).lngCD
                    SelectionActions.MoveToNextCell.Execute(mrsMeisai)  'next Cell
                End If
                SyouhinForm.Dispose()

            Case "BUMON" '関数の処理とまとめた
                Dim intBUMONcd As Integer
                intBUMONcd = 5
                Dim bumonCD As Integer

                bumonCD = CInt(fnc検索ByMasterGet(intBUMONcd, Nothing))
                If -1 < bumonCD Then            '選択された値あり
                    CType(sender, NumericUpDownEditingControl).Value = bumonCD
                    ' Focus goes back to the grid after the search dialog, before moving to the
                    ' next cell.
                    mrsMeisai.Focus()
                    SelectionActions.MoveToNextCell.Execute(mrsMeisai)  'next Cell
                End If

        End Select

    End Sub
#End Region '>> 20140827

#Region "マスター MultiRow(行)でEnterキーが押された場合 -->  各処理へ"
    '************************************************************
    '   Enter処理(END)　→　行モード（保留）
    '************************************************************
    Private Sub mrsMeisai_CellValidating(ByVal sender As Object, e As CellValidatingEventArgs) Handles mrsMeisai.CellValidating

        ' intRecCNT is taken from CurrentRow rather than e.RowIndex and is used below to redisplay
        ' that row from the array.
        Dim intRecCNT As Integer
        Dim blnFlgReturn As Boolean

        'Integer列のときNumericUpDownEditingControlのValidateEditingValue メソッド 
        'を呼べば値を取得できるようです。

        '戻り値　警告表示の場合はTrue

        intRecCNT = mrsMeisai.CurrentRow.Index      'Selectされた行

        '********************************************************************
        ' チェック処理
        '********************************************************************
        blnFlgReturn = fncCheckSet_MrsValue(sender, e)

        ' fncCheckSet_MrsValue returns True when it showed a warning. In that case the edit is
        ' committed, the row is redrawn from the array, totals are recomputed and validation
        ' passes.
        If blnFlgReturn Then
            '現在の編集を終了し、値を設定
            mrsMeisai.EndEdit()
            '明細１行表示
            subDisp_MeisaiArray(intRecCNT) 'レコード件数(行位置)
            subTotal_Mrs(False)
            Exit Sub
        End If

        ' With no warning and mblnChk_Cancel False, validation is cancelled, the grid keeps focus
        ' and mblnFlgMrsNG records the rejection. With mblnChk_Cancel True, the value passes
        ' without the row being redrawn.
        If mblnChk_Cancel = False Then
            e.Cancel = True
            mrsMeisai.Focus()
            mblnFlgMrsNG = True
            Exit Sub
        End If

    End Sub

#End Region

End Class
