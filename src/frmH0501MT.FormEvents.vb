' Runs the sales slip entry form's lifecycle and its keyboard and function-key handling. Load
' attaches or creates the database object, reads the screen XML definition and sets up the header
' and function panels. Shown resets the screen and then calls subInitDB, which loads masters, sets
' print captions from gintPrintMode and enables the full key set. The handlers below share state
' that sub画面初期化 resets: genmMode (new, change or delete), the flag array mblnFkeyUse, which
' subFkey_Function pushes to CntFP, and the detail arrays gudtMeisai and gudtMeisaiMemo, which are
' indexed by grid row plus one. CntFP_cntFkey_Down dispatches each function key to checkout,
' printing, mode changes, product registration or tax switching.
Option Strict Off
Option Explicit On

Imports GrapeCity.Win.MultiRow
Partial Public Class frmH0501MT
	' ============================================================================
	'   機能      :フォームイベント記述
	'
	'   返り値    :なし
	'
	'   機能説明  :
	'
	'   備考      :
	'
	' ============================================================================
#Region "変数＆画面項目定義"

    ''' <summary>
    ''' 現在、ファンクションボタンは使用可能かのフラグ配列
    ''' </summary>
    Private mblnFkeyUse(24) As Boolean

    Private mctrlKey(10) As System.Windows.Forms.Control
    Private mint総合計額 As Integer = 0
    ''' <summary>
    ''' F12 exits at once while this is True, and the F12 branch resets it to False after every run.
    ''' </summary>
    Private mblnDoubleAction As Boolean = False
    ''' <summary>
    ''' Set in Load when gintSYS_TYPE is 1 (remote); while it is True, sub画面初期化 disables F17.
    ''' </summary>
    Private mblnModeASP As Boolean = False
    Private mstrNextFocus As String = ""
    Private mblnEOS As Boolean = False
    ''' <summary>
    ''' True only while the F21 product registration dialog is open; it is reset to False right
    ''' after.
    ''' </summary>
    Private mbln商品緊急登録 As Boolean = False

#End Region

#Region "Form Events"

    ''' <summary>
    ''' フォームのコンストラクタ
    ''' (Windowsフォーム デザイナ生成コード)
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        'com-box dropdown style = Popup
        cboKUBUN.FlatStyle = Windows.Forms.FlatStyle.Popup

    End Sub

    ''' <summary>
    ''' フォームのコンストラクタ
    ''' </summary>
    ''' 
    Public Sub New(ByVal strArg As String)
        Me.New()
    End Sub

    ''' <summary>
    ''' フォームのコンストラクタ
    ''' </summary>
    ''' <param name="objCommDB">データベースオブジェクト</param>
    ''' 
    Public Sub New(ByVal objCommDB As clsCommDB.mclsCommDB)
        ' The injected object is assigned after the base constructor runs, so Load sees it and
        ' does not create its own.
        Me.New()
        gobjCommDB = objCommDB
    End Sub

    ''' <summary>
    ''' フォームのコンストラクタ
    ''' </summary>
    ''' <param name="objCommDB">データベースオブジェクト</param>
    ''' <param name="strArg">引数文字列</param>
    ''' 
    Public Sub New(ByVal objCommDB As clsCommDB.mclsCommDB, ByVal strArg As String)
        ' strArg is accepted here but not stored; only objCommDB is kept.
        Me.New()
        gobjCommDB = objCommDB
    End Sub

    ''' <summary>
    ''' フォームロード時に処理する内容を定義します.
    ''' </summary>
    ''' <param name="sender">イベントソース</param>
    ''' <param name="e">イベントデータ</param>
    ''' <remarks></remarks>

    Private Sub frmH0501MT_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' A new database object is created only when no constructor supplied one.
        If gobjCommDB Is Nothing Then
            gobjCommDB = New clsCommDB.mclsCommDB()
        End If

        '初期情報を保存しておく
        mIniCnnState = gobjCommDB.mcnnMate.State

        ' Every load starts in new-entry mode; F7 and F8 later switch to change or delete.
        genmMode = 処理Mode.新規

        ' End stops the whole application, not just this form, when startup fails.
        If Not fncStartMain() Then End

        'Xml設定情報の内容を変数に取得
        Call subXml_画面定義_Read()

        'ヘッドパネルの基本設定を行います.
        Call subInit_HeadPanel()
        ' The XML definition must be read before items are set up; F17 repeats the same
        ' read-then-set order.
        Call sub画面項目セット処理()

        'ファンクションパネルの基本設定を行います.
        Call subInit_FuncPanel(mblnFkeyUse)

        Call subSet_MrsPropaty()

        ' This flag must be set before Shown, because sub画面初期化 uses it to decide whether F17 is
        ' enabled.
        mblnModeASP = False
        '0:ローカル,1:リモート
        If gobjCommDB.gintSYS_TYPE = 1 Then mblnModeASP = True

        ' Puts the return-source slip date directly after txtRegi in the tab order; txtDDate and
        ' txtDenp then each move one step later.
        txt返品元伝票日付.TabIndex = txtRegi.TabIndex + 1

        txtDDate.TabIndex = txtDDate.TabIndex + 1
        txtDenp.TabIndex = txtDenp.TabIndex + 1

    End Sub

    ''' <summary>
    ''' フォームがOpenした時に処理する内容を記述します.
    ''' </summary>
    ''' <param name="sender">イベントソース</param>
    ''' <param name="e">イベントデータ</param>
    ''' <remarks></remarks>

    Private Sub frmH0501MT_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown

        ' The first reset passes True, so the function-key flags are not rebuilt here;
        ' subFkey_Function shows whatever subInit_FuncPanel left in mblnFkeyUse.
        Call sub画面初期化(True)

        Call subFkey_Function()

        Call CntHP.mcntHP_Disp()
        '画面の再表示
        Call Me.Refresh()
        ' Runs after the form has been painted, so its waiting message is visible; it ends with
        ' sub画面初期化(False), which enables the working key set.
        Call subInitDB()

    End Sub

    ''' <summary>
    ''' フォームがClose時に使われるイベント
    ''' </summary>
    ''' <param name="sender">イベントソース</param>
    ''' <param name="e">イベントデータ</param>

    Private Sub frmH0501MT_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed

        ' The current staff, staff level and last CSV path are copied into the XML settings before
        ' psb共通終了 runs.
        gobjCommDB.Xml初期設定.Xml担当者 = (glngIni担当者.ToString)
        gobjCommDB.Xml初期設定.Xml担当Level = Format(gintIni担当Level, "0")
        gobjCommDB.Xml初期設定.XmlCSV_WRITE_PATHLast = gstrIniCSV_WRITE_PATHLast

        'DBクローズ
        gobjCommDB.psb共通終了()

        ' The connection is closed only if it was closed when the form loaded, so a connection the
        ' caller opened is left as it was.
        If mIniCnnState = ConnectionState.Closed Then
            gobjCommDB.mcnnMate.Close()
        End If

    End Sub

    ''' <summary>
    ''' 初期情報（なるべく高速に取得したい情報）を取得する
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub subInitDB()

        ' The message goes to the function panel in message-only mode; the Refresh below forces it
        ' to paint before the blocking fncInitDB call.
        CntFP.mcntFPstrMsg = " 初期情報を取得中・・・  しばらくお待ち下さい"
        CntFP.cntsubFP_Disp(FPDISP.MSG_ONLY)

        Call CntFP.Refresh()

        ' fncInitDB returns an empty string on success; any other text is shown as an error, and
        ' End then quits the application.
        Dim strRtn As String = fncInitDB()

        If strRtn <> "" Then
            MessageBox.Show(strRtn, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End
        End If

        ' In the ones digit 3 selects invoice, 4, 6 and 7 delivery note, 5 slip, and 0 to 2 slip
        ' plus receipt; the tens digit 1 captions the group as printing at transaction time
        ' instead of batch. For example, 13 gives "取引実行 と同時に" with "請求書". Any other value leaves
        ' the captions unchanged.
        Select Case gintPrintMode
            Case 0, 1, 2
                Me.grpPrint.Text = "一括印刷"
                Me.chkPrint.Text = "伝　票 を印刷対象"
                Me.chkReceipt.Text = "領収証を印刷対象"
            Case 10, 11, 12
                Me.grpPrint.Text = "取引実行 と同時に"
                Me.chkPrint.Text = "伝　票 を印刷する"
                Me.chkReceipt.Text = "領収証を印刷する"
            Case 3
                Me.grpPrint.Text = "一括印刷"
                Me.chkPrint.Text = "請求書 を印刷する"
            Case 13
                Me.grpPrint.Text = "取引実行 と同時に"
                Me.chkPrint.Text = "請求書 を印刷する"
            Case 4
                Me.grpPrint.Text = "納品書印刷"
                Me.chkPrint.Text = "納品書 を印刷する"
            Case 14
                Me.grpPrint.Text = "取引実行 と同時に"
                Me.chkPrint.Text = "納品書 を印刷する"
            Case 5
                Me.grpPrint.Text = "一括印刷"
                Me.chkPrint.Text = "伝　票 を印刷する"
            Case 15
                Me.grpPrint.Text = "取引実行 と同時に"
                Me.chkPrint.Text = "伝　票 を印刷する"
            Case 6
                Me.grpPrint.Text = "一括印刷"
                Me.chkPrint.Text = "納品書 を印刷する"
            Case 16
                Me.grpPrint.Text = "取引実行 と同時に"
                Me.chkPrint.Text = "納品書 を印刷する"
            Case 7
                Me.grpPrint.Text = "一括印刷"
                Me.chkPrint.Text = "納品書 を印刷する"
            Case 17
                Me.grpPrint.Text = "取引実行 と同時に"
                Me.chkPrint.Text = "納品書 を印刷する"
            Case Else

        End Select
        ' Modes 1 and 11 show both checkboxes, 2 and 12 show only the receipt box, and the other
        ' listed modes show only the slip box; a hidden box is also unchecked so it cannot stay
        ' selected unseen.
        Select Case gintPrintMode
            Case 0, 3, 4, 5, 6, 7
                chkPrint.Visible = True
                chkReceipt.Visible = False
                chkReceipt.Checked = False
            Case 1, 11
                chkPrint.Visible = True
                chkReceipt.Visible = True
            Case 2
                chkPrint.Visible = False
                chkPrint.Checked = False
                chkReceipt.Visible = True

            Case 10, 13, 14, 15, 16, 17
                chkPrint.Visible = True
                chkReceipt.Visible = False
                chkReceipt.Checked = False
            Case 12
                chkPrint.Visible = False
                chkPrint.Checked = False
                chkReceipt.Visible = True
        End Select

        'バーコードを２段に設定されているとき.
        If gint02JAN特殊 = 1 Then

            Dim objTemplate As Template_F0501MT = CType(Me.mrsMeisai.Template, Template_F0501MT)
            With objTemplate

                ' Raises the JAN cell maximum far above a 13-digit code when barcodes are
                ' configured as two-stage.
                .JAN.Maximum = 9999999999999999999999D

            End With
            Me.mrsMeisai.Template = objTemplate

        End If

        ' The customer discount rate label is shown for any discount type of 1 or more; only type
        ' 0 moves and resizes the customer memo label.
        If gint割引Type >= 1 Then
            Me.lbl顧客値引率.Visible = True
        End If

        If gintTrackingPro = 1 Then
            Call subMF_Index_Get_TrackingPro(Nothing)
        End If

        If gint割引Type = 0 Then
            Me.lbl顧客備考.Location = New System.Drawing.Point(656, 28)
            Me.lbl顧客備考.Size = New System.Drawing.Size(133, 22)

        End If

        ' Fills the store, staff and customer-tier combos; department and unit are loaded with
        ' Nothing, so no combo is filled for them. Unit is loaded only when the print mode's ones
        ' digit is 4 (for example 4 or 14).
        Call subMF_Index_Get_Tenpo(cboTenpo)
        Call subMF_Index_Get_Tanto(cboTanto)
        Call subMF_Index_Get_Bumon(Nothing)
        Call subMF_Index_Get_Kyakusou(cbo客層)

        If gintPrintMode Mod 10 = 4 Then
            Call subMF_Index_Get_TANI(Nothing)
        End If

        ' The printer label is built from the printer name in the screen XML definition.
        Me.lblPrinter.Text = fncCheckPrinter(mXml画面定義.XmlMyPrinter.Trim())

        '-------------------
        'g★ 担当者 Nameセット
        '-------------------
        '全 の取得
        Call subTANTO_Get(False)

        '担当者は常にいる筈！！（デフォルト:0:全てで処理継続）
        CntHP.mcntHP_NAME(SEQ.担当者) = glngIni担当者.ToString
        ' Repeats subTANTO_Get until the staff code in the header is greater than zero, so this
        ' step does not pass until a positive code is set; CLng raises an error if the text is not
        ' numeric.
        Do While CLng(CntHP.mcntHP_NAME(SEQ.担当者)) <= 0
            Call subTANTO_Get(False)
        Loop

        '---------------------------
        'End g★ 担当者 Nameセット
        '---------------------------

        Call CntHP.mcntHP_Disp()

        'コントロール初期化
        Call sub画面初期化(False)
        ' Re-enables the key panel after the non-key-init reset.
        pnlKey.Enabled = True

        ' 99999 means no fixed store; any other value locks both the store field and its combo to
        ' that store. sub画面初期化(False) re-enables them only in the 99999 case, which keeps this
        ' rule.
        If gintIni処理店舗 <> 99999 Then

            txtTenpo.Text = (gintIni処理店舗.ToString)
            txtTenpo.Enabled = False
            lblTenpoNM.Text = fncGetNM_MyTable(gdtbTENPO, gintIni処理店舗)

            cboTenpo.Enabled = False

        Else
            txtTenpo.Text = (gintIni店舗.ToString)
            lblTenpoNM.Text = fncGetNM_MyTable(gdtbTENPO, gintIni店舗)

        End If

        ' Initial input starts at the category combo.
        cboKUBUN.Focus()

        mblnChk_Cancel = False

    End Sub

    ''' <summary>
    ''' 画面下部ファンクション表示設定
    ''' </summary>
    ''' 
    ''' <remarks>
    ''' </remarks>

    Private Sub subFkey_Function()

        Dim intCnt As Integer

        ' Elements 1 to 24 map to F1 to F24; element 0 is not copied.
        For intCnt = 1 To 24
            Me.CntFP.mcntFPintF_FUNC(intCnt) = mblnFkeyUse(intCnt)
        Next

        CntFP.cntsubFP_Disp(FPDISP.Function_ONLY)

    End Sub

    ''' <summary>
    ''' 画面初期化
    ''' </summary>
    ''' 
    ''' <remarks>
    ''' </remarks>

    Private Sub sub画面初期化(ByVal blnKeyInit As Boolean)

        ' The cancel flag stays True for the whole reset and is cleared at the end.
        mblnChk_Cancel = True

        Call subInit_KeyControl(blnKeyInit)

        lblTkosu.Text = "0"
        lblTURkei.Text = "0"
        lblTtax.Text = "0"
        lblTotal.Text = "0"
        lblTNebiki.Text = "0"
        txt小計値引.Text = "0"

        lbl顧客値引率.Text = ""

        'メモ 初期化
        lbl顧客備考.Text = String.Empty

        txt返品元伝票日付.Text = ""

        Call sub処理区分画面設定(genmMode)

        '処理区分の選択により、使用できるファンクションとコントロールを設定します。
        If blnKeyInit = False Then

            If gintIni処理店舗 = 99999 And (Me.txtTenpo.Enabled = False) Then
                Me.txtTenpo.Enabled = True
                cboTenpo.Enabled = True
            End If

            If Me.cboKUBUN.Enabled = False Then Me.cboKUBUN.Enabled = True
            If Me.txt顧客.Enabled = False Then Me.txt顧客.Enabled = True
            If Me.txtDDate.Enabled = False Then Me.txtDDate.Enabled = True
            If Me.txtDenp.Enabled = False Then Me.txtDenp.Enabled = True
            If Me.txt返品元伝票日付.Enabled = False Then Me.txt返品元伝票日付.Enabled = True
            If Me.txt小計値引.Enabled = True Then Me.txt小計値引.Enabled = False

            'Fキー設定
            mblnFkeyUse(1) = True
            ' After a full reset F1, F3, F6 to F9, F13, F19 and F20 are on and F5, F10, F12 and
            ' F21 are off; F11 and F17 depend on the cases below.
            mblnFkeyUse(3) = True

            mblnFkeyUse(6) = True
            mblnFkeyUse(7) = True
            mblnFkeyUse(8) = True
            mblnFkeyUse(9) = True

            ' F11 (slip selection) is enabled only in change or delete mode, which matches the F11
            ' handler, since it acts only in those modes.
            If genmMode = 処理Mode.新規 Then
                mblnFkeyUse(11) = False
            Else
                mblnFkeyUse(11) = True
            End If

            mblnFkeyUse(12) = False

            mblnFkeyUse(13) = True

            ' F17 (settings) is available only for the local system type.
            mblnFkeyUse(17) = Not mblnModeASP
            mblnFkeyUse(5) = False

            mblnFkeyUse(19) = True
            mblnFkeyUse(20) = True
            mblnFkeyUse(21) = False
            mblnFkeyUse(10) = False
            Call subFkey_Function()

            ' Grid rows are cleared, and the arrays are re-dimensioned to elements 0 to 5 with
            ' their old contents discarded; grid row i corresponds to element i+1, as the F10 and
            ' F21 handlers show.
            If mrsMeisai.RowCount > 0 Then
                mrsMeisai.ClearSelection()
                mrsMeisai.RowCount = 0
            End If
            ReDim gudtMeisai(5)
            ReDim gdec割引率Old(5)
            ReDim gudtMeisaiMemo(5)
            gobjToH0161MT.lstJan.Clear()

        End If

        ' These resets run whether or not blnKeyInit is set.
        gint小計値引区分 = 0
        gintTrackingProCD = 0

        mblnChk_Cancel = False

        glngMrsJAN = 0
        glstData_T28.Clear()
    End Sub

#End Region

#Region "キー操作"

    ''' <summary>
    ''' キーダウンイベント
    ''' </summary>
    ''' <param name="sender">イベントソース</param>
    ''' <param name="e">イベントデータ</param>
    ''' <remarks></remarks>
    ''' 
    Private Sub frmH0501MT_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown

        Select Case e.KeyCode
            Case Windows.Forms.Keys.ShiftKey

                'シフトキーが押されている。
                CntFP.cntsubFP_Disp(FPDISP.Function_SfhitAdd)

            ' Keys.F1 is 112, so subtracting 111 maps F1 to F24 onto 1 to 24; for example, F5
            ' (116) becomes 5.
            Case Windows.Forms.Keys.F1 To Windows.Forms.Keys.F24

                Call Me.CntFP.cntFkey_Down_Chk(CInt(e.KeyCode) - 111)

            ' Up moves focus to the previous control, except in the grid and the category combo.
            ' mblnFlgUpKey is True only during SelectNextControl, so handlers fired by that focus
            ' change can tell the move came from Up.
            Case Windows.Forms.Keys.Up
                '↑キーが押された
                If Not Me.ActiveControl Is mrsMeisai AndAlso Not Me.ActiveControl Is cboKUBUN Then
                    mblnFlgUpKey = True
                    Call Me.SelectNextControl(Me.ActiveControl, False, True, True, True)
                End If
                mblnFlgUpKey = False

            Case Windows.Forms.Keys.Down
                '↓キーが押された

                If TypeOf Me.ActiveControl Is GrapeCity.Win.MultiRow.NumericUpDownEditingControl Then
                ElseIf Not Me.ActiveControl Is mrsMeisai AndAlso Not Me.ActiveControl Is cboKUBUN AndAlso Not Me.ActiveControl Is txtDenp Then

                End If

            Case Keys.Prior
                'PAGE up
            Case Keys.Next
                'Page Down
            Case Else

        End Select

    End Sub

    ''' <summary>
    ''' キーアップイベント
    ''' </summary>
    ''' <param name="sender">イベントソース</param>
    ''' <param name="e">イベントデータ</param>
    ''' <remarks></remarks>
    ''' 

    Private Sub frmH0501MT_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyUp

        ' Releasing Shift restores the normal function captions that were swapped for the Shift
        ' set in KeyDown.
        If e.KeyCode = Windows.Forms.Keys.ShiftKey Then
            'シフトキーが押されたのを離した
            CntFP.cntsubFP_Disp(FPDISP.Function_ONLY)
        End If

    End Sub
#End Region

#Region "フッターファンクション（画面下側の[F1]～[F12]ファンクション）"
    ''' <summary>
    '''   マウスUP時
    ''' </summary>
    ''' <param name="e">競合確認 TRUE:競合なし / FALSE:競合あり</param>
    ''' <param name="intI">イベント発生ファンクションキー</param>
    ''' <remarks></remarks>
    Private Sub CntFP_cntFkey_Mouse(ByVal e As Boolean, ByVal intI As Integer) Handles CntFP.cntFkey_Mouse

        ' A False result means focus cannot leave the current control, so the cancel flag is
        ' cleared and the exit check is switched on.
        If e = False Then
            'フォーカスが移動できないとき
            mblnChk_Cancel = False
            NnsTextBox.NnsTextBox.NnsExitCheckSh = True
        Else
            '競合なし
            If intI = 1 Or intI = 3 Or intI = 13 Then
                '[F1]終了、[F3]キャンセル,[F13]異動票
                NnsTextBox.NnsTextBox.NnsExitCheckSh = False
                ' For F1, F3 and F13 the flags are set the opposite way before the key is
                ' processed; the F13 branch clears mblnChk_Cancel again itself.
                mblnChk_Cancel = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' FunctionキーDownの押し下げ処理
    ''' </summary>
    ''' <param name="e">イベントデータ</param>
    ''' <remarks></remarks>
    ''' 
    Private Sub CntFP_cntFkey_Down(ByVal e As Integer) Handles CntFP.cntFkey_Down

        Select Case e
            Case FKEY.F1
                '終了
                Me.Close()

            Case FKEY.F3
                'キャンセル処理
                Call sub画面初期化(False)
                CntFP.mcntFPstrMsg = ""
                CntFP.cntsubFP_Disp(FPDISP.MSG_ONLY)

                Call subSetFocus_KeyControl()
            Case FKEY.F5
                '会計
                Dim frm会計 As New frmH0501MT_会計(Me)
                With frm会計
                    ' Totals are read back from formatted labels by stripping thousands separators
                    ' before CDec; the discount-target amount goes through fncCheck_CInt.
                    .mdec売価計 = CDec(Replace(lblTURkei.Text, ",", ""))
                    .mdec消費税 = CDec(Replace(lblTtax.Text, ",", ""))
                    .mdec伝票合計 = CDec(Replace(lblTotal.Text, ",", ""))
                    .mdec小計値引 = CDec(Replace(txt小計値引.Text, ",", ""))
                    .mdec小計値引対象額 = fncCheck_CInt(lbl小計値引対象額.Text)
                End With
                frm会計.ShowDialog()

                Me.Refresh()

                ' Only a Yes result copies the dialog's total, subtotal discount and tax back and
                ' writes to the database; after a successful write the screen is reset, and in new
                ' mode the slip number is also cleared.
                If frm会計.DialogResult = System.Windows.Forms.DialogResult.Yes Then

                    Me.lblTotal.Text = Format(frm会計.mdec伝票合計, "#,###,##0")
                    '小計値引きを更新する
                    Me.txt小計値引.Text = Format(frm会計.mdec小計値引, "#,###,##0")
                    Me.lblTtax.Text = frm会計.lblTtax.Text

                    Me.Refresh()

                    If fncDbWrite(genmMode, False) Then

                        If genmMode = 処理Mode.新規 Then

                            Me.txtDenp.Text = ""
                            Me.txtDenp.Refresh()

                        End If

                        Call sub画面初期化(False)

                        gblnFlgGuidMsg残す = True
                        Call subSetFocus_KeyControl()
                    End If
                End If

                ' The checkout dialog is disposed whatever its result.
                frm会計.Dispose()
                frm会計 = Nothing

            Case FKEY.F6
                '新規
                genmMode = 処理Mode.新規
                Call sub処理区分画面設定(genmMode)

                Me.txtDenp.Text = ""

                mblnFkeyUse(11) = False '仮登録データ選択
                mblnFkeyUse(5) = False  '会計

                Call subFkey_Function()

                Call subSetFocus_KeyControl()
            Case FKEY.F7
                '変更

                Dim objPasswordFrom As FrmPassWard.frmPassW = Nothing

                ' The password dialog is shown only when the setting is above 0. When it is 0,
                ' OrElse short-circuits, so the still-Nothing dialog variable is never read.
                If 0 < gintIni伝票変更Pass Then
                    '変更確認をパスワード入力後行う
                    '=====================================================
                    objPasswordFrom = New FrmPassWard.frmPassW
                    objPasswordFrom.ShowDialog()
                End If

                If gintIni伝票変更Pass = 0 OrElse objPasswordFrom.DialogResult = System.Windows.Forms.DialogResult.Yes Then
                    genmMode = 処理Mode.変更
                    Call sub処理区分画面設定(genmMode)
                    mblnFkeyUse(11) = True
                    mblnFkeyUse(5) = False

                    Call subFkey_Function()

                    Call subSetFocus_KeyControl()

                End If

            Case FKEY.F8
                '削除
                Dim objPasswordFrom As FrmPassWard.frmPassW = Nothing

                ' Uses the same password rule as F7, but with the delete setting.
                If 0 < gintIni伝票削除Pass Then
                    '削除確認をパスワード入力後行う
                    '=====================================================
                    objPasswordFrom = New FrmPassWard.frmPassW
                    objPasswordFrom.ShowDialog()
                End If

                If gintIni伝票削除Pass = 0 OrElse objPasswordFrom.DialogResult = System.Windows.Forms.DialogResult.Yes Then
                    genmMode = 処理Mode.削除
                    Call sub処理区分画面設定(genmMode)
                    mblnFkeyUse(11) = True
                    mblnFkeyUse(5) = False

                    Call subFkey_Function()

                    Call subSetFocus_KeyControl()

                End If

            Case FKEY.F9
                '印刷
                Dim Date1 As Integer
                Dim Date2 As Integer
                Dim SQL文 As String
                Dim SQL文Tax As String

                ' The print window runs from one month ago to three months ahead; dates are
                ' yyyyMMdd integers, so they compare numerically.
                Date2 = CInt(Format(Today.AddMonths(3), "yyyyMMdd"))
                Date1 = CInt(Format(Today.AddMonths(-1), "yyyyMMdd"))

                ' New mode prints pending slips in the date window. Other modes require a
                ' displayed slip (at least one grid row) and print only that slip.
                If genmMode = 処理Mode.新規 Then
                    SQL文 = fncMakePrintSQL(Date1, Date2)
                    SQL文Tax = fncMakePrintTaxSQL(Date1, Date2)
                Else
                    If (Me.mrsMeisai.RowCount < 1) Then
                        Dim msg As String = "印刷する伝票データを検索、選択し、 表示してから行います。"
                        MessageBox.Show(msg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return
                    End If
                    SQL文 = fncMakeNowSQL()
                    SQL文Tax = fncMakeNowTaxSQL()
                End If

                ' The print flag is updated only after a successful print, and only in new mode.
                If fncPrint(SQL文, SQL文Tax) Then
                    If (genmMode = 処理Mode.新規) Then
                        '印刷処理フラグを更に更新する
                        Call fncUpdatePrintFlg(Date1, Date2)
                    End If
                End If

                ' Cursor, progress bar and message are reset whatever the print result.
                Me.Cursor = Cursors.Default
                CntFP.mcntFPintPbar(0) = 0
                CntFP.cntsubFP_Disp(FPDISP.PROGREBAR)

                CntFP.mcntFPstrMsg = ""
                CntFP.cntsubFP_Disp(FPDISP.MSG_ONLY)

                Call subSetFocus_KeyControl()

            Case FKEY.F11

                ' F11 acts only in change or delete mode: the search dialog picks a slip,
                ' fncGet_1伝票 loads it, and only then is it displayed.
                If genmMode = 処理Mode.変更 Or genmMode = 処理Mode.削除 Then

                    If Me.fnc検索_FrmDENP_GET() Then
                        If fncGet_1伝票() Then
                            'MODE 検索等
                            Call sub表示_1伝票()
                        End If
                    End If
                End If

            Case FKEY.F12
                '[F12]実行
                If mblnDoubleAction Then Exit Sub

                ' Executes the current mode's processing; on success the screen is reset and focus
                ' is set before the slip number is cleared in new mode.
                If fnc実行処理(genmMode) Then

                    Call sub画面初期化(False)

                    gblnFlgGuidMsg残す = True

                    Call subSetFocus_KeyControl()

                    If genmMode = 処理Mode.新規 Then

                        Me.txtDenp.Text = ""
                        Me.txtDenp.Refresh()

                    End If

                End If
                ' Reset after every F12, whether or not execution succeeded.
                mblnDoubleAction = False

            Case FKEY.F13
                ' Clears the cancel flag that the mouse handler set True for F13 before the search
                ' runs.
                mblnChk_Cancel = False

                Call fnc検索ByMasterGet(-14, Nothing)
                CntFP.cntsubFP_Disp(FPDISP.Function_ONLY)

                Call subSetFocus_KeyControl()

            Case FKEY.F15
                Dim strMsg As String
                Dim sFlg As System.Windows.Forms.DialogResult

                strMsg = "伝票印刷対象となっているデータを" & vbCrLf & "　　印刷対象外に変更します。よろしいですか？"
                ' The default button is No, so pressing Enter does not change the flags.
                sFlg = MessageBox.Show(strMsg, "確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)

                If sFlg = System.Windows.Forms.DialogResult.Yes Then

                    Dim Date1 As Integer
                    Dim Date2 As Integer

                    Date2 = CInt(Format(Today, "yyyyMMdd"))
                    ' Covers the past twelve months up to today; the message reports whether
                    ' fncUpdatePrintFlg succeeded.
                    Date1 = CInt(Format(Today.AddMonths(-12), "yyyyMMdd"))

                    '印刷処理フラグを更に更新する
                    If fncUpdatePrintFlg(Date1, Date2) Then
                        CntFP.mcntFPstrMsg = " 伝票印刷対象データを対象外に変更しました"
                    Else
                        CntFP.mcntFPstrMsg = " 印刷済フラグの更新処理に失敗しました"
                    End If

                    CntFP.cntsubFP_Disp(FPDISP.MSG_ONLY)
                    Call CntFP.Refresh()

                End If

                CntFP.cntsubFP_Disp(FPDISP.Function_ONLY)

            Case FKEY.F17
                'F17
                Dim frmSetumei As New frmH0501MT_設定()
                frmSetumei.ShowDialog()

                ' On Yes the settings are saved, re-read and re-applied in the same order as Load,
                ' followed by a reset with blnKeyInit True, which leaves the function-key flags
                ' unchanged.
                If frmSetumei.DialogResult = System.Windows.Forms.DialogResult.Yes Then

                    'XMLファイルに書き込む
                    Call subSaveMyXML()

                    'Xml設定情報の内容を変数に取得
                    Call subXml_画面定義_Read()

                    'データベースから項目データを取得して配置する
                    Call subXml_to_項目Data()

                    '画面の項目チェック及び設定処理
                    Call sub画面項目セット処理()

                    '画面の初期化
                    Call sub画面初期化(True)

                    '初期フォーカス設定
                    Call subSetFocus_KeyControl()

                End If

                frmSetumei = Nothing

                CntFP.cntsubFP_Disp(FPDISP.Function_ONLY)

            Case FKEY.F19
                '商品売上履歴
                Call Sub商品売上履歴()

                CntFP.cntsubFP_Disp(FPDISP.Function_ONLY)

            Case FKEY.F20
                '顧客売上履歴
                Call sub顧客売上履歴()

                CntFP.cntsubFP_Disp(FPDISP.Function_ONLY)

            Case FKEY.F21
                'JAN変更

                If mrsMeisai.CurrentRow Is Nothing OrElse mrsMeisai.CurrentCell.Name <> "JAN" Then Exit Select
                mbln商品緊急登録 = True

                ' Focus moves to the F9 button before the registration dialog opens.
                CntFP.cntsubFP_Focus(FKEY.F9)

                Dim lngNewJan As Long?
                ' Returns a nullable code that is Nothing when no product was registered; the grid
                ' and gudtMeisai are updated only when a code is returned.
                lngNewJan = 商品緊急登録Show()
                If lngNewJan IsNot Nothing Then
                    '商品が登録された場合
                    gudtMeisai(mrsMeisai.CurrentRow.Index + 1).lngJAN = lngNewJan.Value
                    mrsMeisai(mrsMeisai.CurrentRow.Index, "JAN").Value = lngNewJan.Value
                End If
                Me.ActiveControl = mrsMeisai
                If lngNewJan IsNot Nothing Then
                    ' After a registration the cursor moves to the quantity cell of the same row.
                    mrsMeisai.CurrentCellPosition = New GrapeCity.Win.MultiRow.CellPosition(mrsMeisai.CurrentRow.Index, "KOSU")
                End If
                CntFP.cntsubFP_Disp(FPDISP.Function_ONLY)
                mbln商品緊急登録 = False

            Case FKEY.F10
                ' F10 toggles a row's tax between its two rates and needs a current row that has
                ' an alternate TaxInfo2.
                If mrsMeisai.CurrentRow Is Nothing Then Exit Sub
                Dim index As Integer
                index = mrsMeisai.CurrentRow.Index
                If gudtMeisaiMemo(index + 1).TaxInfo2 Is Nothing Then
                    Exit Sub
                Else
                    CntFP.btn10.Focus()
                    ' The flag is toggled and TaxInfo1 and TaxInfo2 are swapped, so pressing F10
                    ' twice restores the original tax.
                    gudtMeisaiMemo(index + 1).TaxSwitchFlag = Not gudtMeisaiMemo(index + 1).TaxSwitchFlag
                    Dim strTaxInfoTmp1 As clsTAXMF.TaxInfo = gudtMeisaiMemo(index + 1).TaxInfo2
                    gudtMeisaiMemo(index + 1).TaxInfo2 = gudtMeisaiMemo(index + 1).TaxInfo1
                    gudtMeisaiMemo(index + 1).TaxInfo1 = strTaxInfoTmp1
                    With gudtMeisai(index + 1)
                        .intTAXNO = strTaxInfoTmp1.CD
                        .decTAXRATE = strTaxInfoTmp1.RITU
                        .intTAXSWITCHFLAG = If(gudtMeisaiMemo(index + 1).TaxSwitchFlag, 1, 0)
                        ' For product rows (JAN > 0) the unit prices come from the product's _K2
                        ' prices when switched and from the normal prices otherwise. Line totals
                        ' are price times quantity rounded to 0 digits using gintRound売価; for
                        ' example, 108 × 3 gives 324.
                        If .lngJAN > 0 Then
                            If gudtMeisaiMemo(index + 1).TaxSwitchFlag Then
                                .decUKIN = gudtMeisaiMemo(index + 1).syohn.mdecUKIN_K2
                                .decUKINS = gudtMeisaiMemo(index + 1).syohn.mdecUKINS_K2
                            Else
                                .decUKIN = gudtMeisaiMemo(index + 1).syohn.mdecUKIN
                                .decUKINS = gudtMeisaiMemo(index + 1).syohn.mdecUKINS
                            End If
                            .decUKEI = fncRound(.decUKIN * .decKOSU, 0, gintRound売価)
                            .decUKEIS = fncRound(.decUKINS * .decKOSU, 0, gintRound売価)
                        Else
                            'CSV
                            Dim decHKIN As Decimal
                            ' Rows without a JAN have their prices recomputed from the grid's HKIN
                            ' cell through fncCell_HKIN.
                            decHKIN = CType(mrsMeisai(index, "HKIN").Value, Decimal)
                            .decUKIN = 0
                            .decUKINS = 0
                            fncCell_HKIN(index, decHKIN)
                        End If
                        .decURKIN = 0
                        .decURKINS = 0
                        ' URKIN is zeroed and recomputed from the grid cell value, formatted "#0"
                        ' so there are no separators or decimals; the TAX cell, the row display
                        ' and the totals are then refreshed in that order.
                        Dim decURKIN As Decimal
                        decURKIN = CType(mrsMeisai(index, "URKIN").Value, Decimal)
                        fncCheckSet_URKIN(decURKIN.ToString("#0"), index)
                        mrsMeisai(index, "TAX").Value = fncGetTaxName(.intTAXKUBN, .decTAXRATE)
                        Call subDisp_MeisaiArray(index)
                        Call subTotal_Mrs(False)
                        mrsMeisai.Focus()
                    End With
                End If

            Case Else
        End Select

    End Sub

#End Region

End Class
