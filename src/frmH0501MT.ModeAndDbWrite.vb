' Saves the screen-field layout to an XML file, switches the form's look and function keys between
' new, change and delete modes, checks a staff code with an optional password dialog, and writes
' the sales slip to the database. The execute path runs from fnc実行処理, which validates and asks for
' confirmation, into fncDbWrite. fncDbWrite fills the shared modH0501MT detail and total arrays,
' hands them to gobjURTZ, picks insert, update, delete or delete-then-insert, and then runs
' follow-up updates of the customer receivable and customer sub master. Mode setup is two steps:
' sub処理区分画面設定 sets the visuals, and sub処理区分Fkey設定 fills mblnFkeyUse before calling
' subFkey_Function.
Imports GrapeCity.Win.MultiRow

Imports Oracle.DataAccess.Client

Partial Public Class frmH0501MT
    Inherits System.Windows.Forms.Form

    '可変部分 Code
    '***********************************************************************************
    '*   可変処理　Start
    '***********************************************************************************
    ' 処理概要：  　新規登録、変更、削除・・を特化してプログラムを作り込む場所
    '----------------------------------------------------------------------------------- 
    '
    Private Const C_FILE_MyXML As String = "\INI\H0501MT_売上入力.xml"

    '↓XML対応
    '↑XML対応

    Private Sub subSaveMyXML()
        Dim sw As System.IO.StreamWriter
        Dim XMLSerial As System.Xml.Serialization.XmlSerializer
        ' The file path is the application path plus the fixed INI-relative name, so the INI
        ' folder must already exist under gstrAPL_PATH.
        Dim FilePath As String = modH0501MT.gstrAPL_PATH & C_FILE_MyXML


        ' Passing False overwrites any existing file instead of appending, and Encoding.Default
        ' writes in the system ANSI code page.
        sw = New System.IO.StreamWriter(FilePath, False, System.Text.Encoding.Default)
        XMLSerial = New System.Xml.Serialization.XmlSerializer(GetType(XmlData))
        '
        ' テキストファイル書き込み
        '
        mXml画面定義.Xml区分 = fncMake1Line(modH0501MT.gudt項目Data(KeyCtrl.区分))
        ' Each field definition becomes one comma-joined text line through fncMake1Line, so the
        ' XML holds strings rather than nested structures.
        mXml画面定義.Xml納品書印刷 = fncMake1Line(modH0501MT.gudt項目Data(KeyCtrl.納品書印刷))
        mXml画面定義.Xml店舗 = fncMake1Line(modH0501MT.gudt項目Data(KeyCtrl.店舗))
        mXml画面定義.Xml顧客 = fncMake1Line(modH0501MT.gudt項目Data(KeyCtrl.顧客))
        mXml画面定義.Xml客層 = fncMake1Line(modH0501MT.gudt項目Data(KeyCtrl.客層))
        mXml画面定義.Xml担当者 = fncMake1Line(modH0501MT.gudt項目Data(KeyCtrl.担当者))
        mXml画面定義.Xml備考 = fncMake1Line(modH0501MT.gudt項目Data(KeyCtrl.備考))
        mXml画面定義.Xmlレジ番号 = fncMake1Line(modH0501MT.gudt項目Data(KeyCtrl.レジ番号))
        mXml画面定義.Xml売上日付 = fncMake1Line(modH0501MT.gudt項目Data(KeyCtrl.売上日付))
        mXml画面定義.Xml伝票番号 = fncMake1Line(modH0501MT.gudt項目Data(KeyCtrl.伝票番号))
        ' The cursor order type is stored as a plain number and does not go through fncMake1Line.
        mXml画面定義.Xmlカーソル移動順 = modH0501MT.gintCursorOrderType


        ' The whole mXml画面定義 object is written as XML with the XmlData type, so every assignment
        ' above must come before this call.
        XMLSerial.Serialize(sw, mXml画面定義)
        sw.Close()
    End Sub

    ''' <summary>
    ''' Sets the form, key panel and tail panel to the mode's background colour, sets the mode
    ''' label, decides whether the detail grid can be edited, and sets the F12 caption; the
    ''' register-number box is also handled here.
    ''' </summary>
    Private Sub sub処理区分画面設定(ByVal enmMode As 処理Mode)

        '(1)新規処理
        '   1.画面の色: 新規処理Window色 & Tail部 Panel色も


        '(2)変更処理
        '   1.画面の色: 変更処理Window色 & Tail部 Panel色も


        '(3)削除処理
        '   1.画面の色: 削除処理Window色 & Tail部 Panel色も

        Select Case enmMode
            Case 処理Mode.新規
                ' The same mode colour goes to the form and both panels so the whole screen shows
                ' the current mode.
                Me.BackColor = modH0501MT.gcolB新規
                pnlKey.BackColor = modH0501MT.gcolB新規
                pnlTAIL.BackColor = modH0501MT.gcolB新規

                lbl処理区分.Text = modH0501MT.gstr新規処理
                lbl処理区分.ForeColor = modH0501MT.gcolF新規

                ' This second assignment is the text that stays on the label.
                lbl処理区分.Text = modH0501MT.gstr新規処理   'ﾒｯｾｰｼﾞ
                ' Detail lines become editable again after delete mode has locked them.
                mrsMeisai.ReadOnly = False   'Read Only 解除
                ' Restores the configured F12 caption, because delete mode replaces it with "実行".
                CntFP.mcntFPstrB_NAME(12) = modH0501MT.gstrFunc12Nm

                'Shift-F11:ｿｰｽ業販ｺﾝﾄﾛｰﾙ対応 : Start
                If (modH0501MT.gblnEnableRegNoInput) Then
                    ' When register input is allowed, a default is filled in only if the box
                    ' converts to 0, so a number the user typed is kept.
                    If modMyTool.fncCheck_CInt(txtRegi.Text) = 0 Then
                        ' The default register number is 900 plus the terminal number; for
                        ' example, terminal 5 gives "905".
                        txtRegi.Text = (900 + CInt(modH0501MT.gintIni端末)).ToString()
                    End If
                    txtRegi.Enabled = True
                Else
                    ' When register input is not allowed, the box is always overwritten with the
                    ' default and then locked.
                    txtRegi.Text = (900 + CInt(modH0501MT.gintIni端末)).ToString()
                    txtRegi.Enabled = False
                End If
                'Shift-F11:ｿｰｽ業販ｺﾝﾄﾛｰﾙ対応 : End

            Case 処理Mode.変更
                Me.BackColor = modH0501MT.gcolB変更
                pnlKey.BackColor = modH0501MT.gcolB変更
                pnlTAIL.BackColor = modH0501MT.gcolB変更

                ' The label text set here is replaced two lines below, so only the change-mode
                ' colour from this pair remains.
                lbl処理区分.Text = modH0501MT.gstr新規処理
                lbl処理区分.ForeColor = modH0501MT.gcolF変更

                lbl処理区分.Text = modH0501MT.gstr変更処理   'ﾒｯｾｰｼﾞ
                mrsMeisai.ReadOnly = False   'Read Only 解除
                CntFP.mcntFPstrB_NAME(12) = modH0501MT.gstrFunc12Nm
                txtRegi.Enabled = True

            Case 処理Mode.削除
                Me.BackColor = modH0501MT.gcolB削除
                pnlKey.BackColor = modH0501MT.gcolB削除
                pnlTAIL.BackColor = modH0501MT.gcolB削除

                lbl処理区分.Text = modH0501MT.gstr新規処理
                lbl処理区分.ForeColor = modH0501MT.gcolF削除

                lbl処理区分.Text = modH0501MT.gstr削除処理   'ﾒｯｾｰｼﾞ
                ' In delete mode the grid is read-only, so the slip is removed exactly as it was
                ' loaded.
                mrsMeisai.ReadOnly = True   ' Read Only = True 
                ' F12 shows a fixed "実行" caption in delete mode instead of the configured name.
                CntFP.mcntFPstrB_NAME(12) = "実行"
                txtRegi.Enabled = True

        End Select

    End Sub

    ''' <summary>
    ''' Each mode fills the mblnFkeyUse flags by key index, and subFkey_Function then applies them.
    ''' Index 9 is enabled only in change mode, and index 5 is disabled only in delete mode. Delete
    ''' mode does not touch indexes 10 and 21, so they keep the values set by the previous mode.
    ''' </summary>
    Private Sub sub処理区分Fkey設定(ByVal enmMode As 処理Mode)

        '(1)新規処理
        '   1.Fkey : F2(新規明細 )、 F3(前項目)、 F5(訂正行) , F10(印刷) 使用可
        '            F12(実行)、F8(次伝票 ) 使用可
        '            ##新規表示しているDataを クリアーして 初期状態にする事。
        '            F1(新規取消)、F4(作成)、F6(否処理)、F7(前伝票)、F9(削除 ) 使用不可

        '(2)変更処理
        '   1.Fkey : F2(新規明細 )、 F3(前項目)、 F5(訂正行) F10(印刷) 使用可
        '            F9(削除行 )、F12(実行)、F8(次伝票 ) 使用可 
        '            F1(新規取消)、F4(作成)、F6(否処理)、F7(前伝票) 使用不可

        '(3)削除処理
        '   1.Fkey : F5(訂正行)'は 使用可
        '            F1(新規取消)、F2(明細 新規)、F3(前項目)、F4(作成)、F6(否処理)、
        '            F7(前伝票)、F8(次伝票 )、F9(削除行 )、F10(印刷)、F12(実行)
        '            使用不可

        Select Case enmMode
            Case 処理Mode.新規
                mblnFkeyUse(1) = False
                mblnFkeyUse(3) = True
                mblnFkeyUse(5) = True
                mblnFkeyUse(6) = False
                mblnFkeyUse(7) = False
                mblnFkeyUse(8) = False
                mblnFkeyUse(9) = False
                mblnFkeyUse(11) = False
                mblnFkeyUse(12) = True
                mblnFkeyUse(13) = False
                mblnFkeyUse(17) = False
                mblnFkeyUse(21) = True
                '0:シングル,1:マルチ
                mblnFkeyUse(10) = (gobjCommDB.MultipleTax = 1)

            Case 処理Mode.変更
                mblnFkeyUse(1) = False
                mblnFkeyUse(3) = True
                mblnFkeyUse(5) = True
                mblnFkeyUse(6) = False
                mblnFkeyUse(7) = False
                mblnFkeyUse(8) = False
                mblnFkeyUse(9) = True
                mblnFkeyUse(11) = False
                mblnFkeyUse(12) = True
                mblnFkeyUse(13) = False
                mblnFkeyUse(17) = False
                mblnFkeyUse(21) = True
                '0:シングル,1:マルチ
                mblnFkeyUse(10) = (gobjCommDB.MultipleTax = 1)

            Case 処理Mode.削除
                mblnFkeyUse(1) = False
                mblnFkeyUse(3) = True
                mblnFkeyUse(5) = False
                mblnFkeyUse(6) = False
                mblnFkeyUse(7) = False
                mblnFkeyUse(8) = False
                mblnFkeyUse(9) = False
                mblnFkeyUse(11) = False
                mblnFkeyUse(12) = True
                mblnFkeyUse(13) = False
                mblnFkeyUse(17) = False

        End Select


        ' Called once after all flags are set, so the function-key display matches the whole mode
        ' at once.
        Call subFkey_Function()
    End Sub

    ''' <summary>
    ''' Looks up the staff code typed into the header through gobjTanto. On success it delegates to
    ''' subTANTO_OK. On a wrong password or an unknown code it opens the master search.
    ''' </summary>
    Private Sub subTANTO_Get(ByVal blnCheck As Boolean)
        '―――――――――――――――――――――――――――――――――――――――――――――――――
        ' 処理:                           
        ' 説明:    次に進むボタンが押された時の処理
        '  引数: blnCheck = False DailogでPassword 確認しない: 新規赤帳票時
        '                = True  DailogでPassword 確認する: それ以外
        '  戻値:
        '          Public mintKAISYA    : 会社コード   Long
        '          Public mstrNAME      : 担当者名称   String
        '          Public mintLevel     : 担当者レベル Integer
        '          Public mintPassWord  : Pass Word    Integer
        '※ 呼び出し元が Lostfocus or ESC時のみなので、txt担当者.Textは変化しない。
        '   又 頭に  training のデータとは一致しない。
        '   ⇒ 一旦 渡されたこの txt.Text とget済の tranに一致した mintKAISYAと　mstrNAME を
        '      tanto.textと txt担当者名.Text に再セットする事
        '
        '   参照： ＨKEYPANEL.vb
        Const THIS_SUB_NAME As String = "subTANTO_GET"
        ' This value is the starting lngReturn passed to fnc検索ByMasterGet on the failure paths.
        Const C_RESULT_ESC As Integer = -14

        Dim lngTANTO As Long
        Dim lngReturn As Integer = C_RESULT_ESC
        Dim blnRtn As Boolean

        ' The error flag is raised first, and only subTANTO_OK clears it, so every path that does
        ' not accept the staff member leaves it set.
        mblnERR_On = True
        ' When a cancel is pending, the lookup is skipped and only the redisplay and flag reset
        ' below run.
        If Not mblnChk_Cancel Then
            ' CType to Long throws InvalidCastException if the header slot holds non-numeric text.
            lngTANTO = CType(CntHP.mcntHP_NAME(SEQ.担当者), Long)
            gobjTanto.mintKAISYA = gintIni会社
            gobjTanto.mlngCD = lngTANTO     'Entryした番号を渡す
            ' The company and code must be set on gobjTanto before fncTANTO_Check, which returns
            ' True when a matching staff member exists.
            blnRtn = gobjTanto.fncTANTO_Check()   '->Entryした番号と一致する項目を探す
                                                  '  処理結果 True 担当者見つかった
                                                  '  処理結果 False　指定された担当者なし
            If blnRtn Then    '担当者見つかった
                ' With blnCheck False, the password step is skipped whatever password the staff
                ' member has.
                If Not blnCheck Then
                    subTANTO_OK(lngTANTO)
                Else
                    ' A stored password of 0 means the staff member has no password, so no dialog
                    ' is shown.
                    If gobjTanto.mintPassWord = 0 Then
                        subTANTO_OK(lngTANTO)
                    Else

                        Call gobjPassWord.ShowDialog()
                        ' The password entered in the modal dialog is compared with the one loaded
                        ' by fncTANTO_Check.
                        If gobjTanto.mintPassWord = gobjPassWord.mintPassWord Then
                            Call subTANTO_OK(lngTANTO)
                        Else  ' NG 担当者はtextをクリア
                            Dim strMsg As String = "パスワードが違います。担当者入力できません"

                            MessageBox.Show(strMsg, "確認",
                            MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            mblnERR_On = True   '復活：

                            ' After a wrong password, the master search opens so the user can pick
                            ' another staff member.
                            Call fnc検索ByMasterGet(lngReturn, Nothing)
                        End If
                    End If
                End If
            Else
                ' Header slot 9 holds the staff name display; an unknown code shows the
                ' not-registered message there instead.
                CntHP.mcntHP_NAME(9) = modMessage.gstrMsg担当者未登録
                mblnERR_On = True   '復活：
                Call fnc検索ByMasterGet(lngReturn, Nothing)
            End If
        End If
        ' The header panel is redrawn on every path, so name changes and error messages appear at
        ' once.
        CntHP.mcntHP_Disp()
        '
        ' Cancel後の Focus移動あり
        mblnChk_Cancel = False
    End Sub

    ''' <summary>
    ''' Accepts a staff member: it writes the code back as normalised text, shows the name from
    ''' gobjTanto, copies code and level into the modH0501MT globals, and clears the error flag. It
    ''' must run after a successful fncTANTO_Check.
    ''' </summary>
    Private Sub subTANTO_OK(ByVal lngTANTO As Long)


        ' Writing lngTANTO.ToString() drops any formatting the user typed; for example, "007"
        ' becomes "7".
        CntHP.mcntHP_NAME(SEQ.担当者) = lngTANTO.ToString()   'Pass Wordのｾｯﾄ
        CntHP.mcntHP_NAME(9) = gobjTanto.mstrTANTO_Name
        'XML対応
        modH0501MT.glngIni担当者 = lngTANTO
        ' Level comes from the gobjTanto record filled by the preceding fncTANTO_Check.
        modH0501MT.gintIni担当Level = gobjTanto.mintLevel
        '↑XML対応
        mblnERR_On = False

    End Sub

    ''' <summary>
    ''' Checks run in order: detail present, header keys valid, no duplicate slip in new mode, then
    ''' optional user confirmation. Only after all of them pass does it call fncDbWrite with
    ''' blnFunc12 True. Any failed check returns False before the database is touched.
    ''' </summary>
    Private Function fnc実行処理(ByVal enmMode As 処理Mode) As Boolean
        '■機能：伝票新規登録/削除
        '　引数：p_udtMode   - Ｗ 処理モード
        '■機能：頭のｷｰ重複チェックして、ユーザーに確認して、伝票登録/削除。
        '　引数：p_udtMode   - Ｗ 処理モード
        '  戻値: Boolean     - Ｗ True:正常終了,False:ｴﾗｰ

        Dim strTitle As String = ""
        Dim strMsg As String = ""
        Dim strMsg処理 As String = ""
        Dim lngReturn As DialogResult

        'ﾕｰｻﾞｰに実行OKの確認
        '
        Me.mblnDoubleAction = True

        ' A grid holding only one row is treated as having no entered detail, and focus returns to
        ' the grid.
        If Me.mrsMeisai.RowCount = 1 Then
            strMsg = "データが完全に入力されていません。 処理を中止します。"

            MessageBox.Show(strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Me.mrsMeisai.Focus()
            Return False
        End If

        ' fncCheck_HeddaKeyValue handles its own messages, so this method only returns False.
        If Not (fncCheck_HeddaKeyValue()) Then
            Return False
        End If

        If enmMode = 処理Mode.新規 Then
            ' In new mode, a count above 0 for the header key means the slip already exists, and
            ' the insert is stopped.
            If fncGetDenpCount(False) > 0 Then
                strMsg = "既にこの伝票はあります。"
                strMsg = strMsg & " 新規登録処理を中止します。"

                MessageBox.Show(strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If
        End If
        '20.0 対応
        If modH0501MT.gblnIni実行chk Then
            ' The confirmation is asked only when the gblnIni実行chk setting is on; otherwise
            ' execution goes straight to the write.
            Select Case enmMode
                Case 処理Mode.新規
                    strMsg処理 = "　新規登録処理　"
                Case 処理Mode.変更
                    strMsg処理 = "　変更登録処理　"
                Case 処理Mode.削除
                    strMsg処理 = "　削除処理　"
            End Select

            strMsg = strMsg処理 & "を実行してもいよろしいですか？　"

            lngReturn = MessageBox.Show(strMsg, "確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

            ' Answering No cancels without any database change.
            If lngReturn = DialogResult.No Then
                Return False
            End If
        End If

        ' True selects the F12 path in fncDbWrite, which appends the F12 total row instead of the
        ' tracking row.
        If Not fncDbWrite(enmMode, True) Then
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Appends rows to modH0501MT.gudtGoukei, loads gobjURTZ, runs the mode's database operation,
    ''' and on success starts the follow-up steps. The return value reflects only the main slip
    ''' write, not the follow-up updates. blnFunc12 chooses between the F12 total row and the
    ''' tracking row.
    ''' </summary>
    Private Function fncDbWrite(ByVal enmMode As 処理Mode, Optional ByVal blnFunc12 As Boolean = True) As Boolean
        '■機能：伝票を登録/更新/削除する
        '  引数: p_udtMode   - W 処理モード
        '  戻値: Boolean     - W True:正常終了,False:ｴﾗｰ

        Dim blnRtn As Boolean
        Dim i As Integer
        Dim strTitle As String = ""
        Dim strMsg As String = ""

        'URの戻値を編集
        Me.Cursor = Cursors.WaitCursor
        ' The progress message is drawn and Refresh forces a repaint before the long-running work
        ' blocks the UI thread.
        CntFP.mcntFPstrMsg = "データの更新中・・・"   'High Light のﾒｯｾｰｼﾞ
        CntFP.cntsubFP_Disp(FPDISP.MSG_ONLY)

        CntFP.Refresh()

        ' A negative result from fncMake売上Data means a set item has no matching component item, so
        ' nothing is written; the message and cursor are reset before returning.
        If (fncMake売上Data() < 0) Then
            '2017/09/12 売上入力で該当バラ商品の登録がないと、参照範囲外の添字が指定されましたというエラーが出るため、MsgBoxにて処理中止するように対応
            Dim msg As String = ""
            msg = "セット商品の該当バラ商品の登録がありません。 処理を中止します。"
            MessageBox.Show(msg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Warning)

            CntFP.mcntFPstrMsg = ""
            CntFP.cntsubFP_Disp(FPDISP.MSG_ONLY)
            Me.Cursor = Cursors.Default

            Return False
        End If

        'XMLによって
        Dim i_dttrn As DataTable = subAdd売上合計_区分0(CType(Me.txt小計値引.Text, Decimal), blnFunc12)

        Dim row As DataRow

        ' With blnFunc12, one total row is added through subAdd売上合計, using the screen total and
        ' zero credit type and count.
        If blnFunc12 Then
            Dim intFunc As Integer = modH0501MT.gintFunc12
            Dim udtTotal As modH0501MT.T_取引行
            udtTotal.dec取引金額 = CType(Me.lblTotal.Text, Decimal)
            udtTotal.intCredit区分 = 0
            udtTotal.intCredit回数 = 0
            modH0501MT.subAdd売上合計(intFunc, udtTotal)
        ElseIf modH0501MT.gintTrackingPro = 1 AndAlso modH0501MT.gintTrackingProCD > 0 Then
            Dim intDate As Integer = modMyTool.fncCheck_CInt(Me.txtDDate.Text)
            ' Each append takes i as the current length and uses ReDim Preserve up to index i,
            ' which adds exactly one element at the end. For example, with length 3 (indices 0 to
            ' 2), i is 3, the array grows to 0..3, and the new row gets intGYO 3.
            i = modH0501MT.gudtGoukei.Length

            ReDim Preserve modH0501MT.gudtGoukei(i)

            With modH0501MT.gudtGoukei(i)
                .intGYO = i
                .intDKUBN = clsURTZ.enmT_DKUBN.Mobile_T
                .DecDATA1 = modH0501MT.gintTrackingProCD
                ' The tracking row copies amounts from index 1, so that element must already hold
                ' the main total row.
                .DecDATA2 = modH0501MT.gudtGoukei(1).DecDATA2
                .DecDATA3 = modH0501MT.gudtGoukei(1).DecDATA3
                .DecDATA4 = modH0501MT.gudtGoukei(1).DecDATA4
                .DecDATA5 = modH0501MT.gudtGoukei(1).DecDATA5
                .DecDATA6 = modH0501MT.gudtGoukei(1).DecDATA6
                ' DecDATA7 is row 1's DecDATA3 less row 1's DecDATA11.
                .DecDATA7 = .DecDATA3 - modH0501MT.gudtGoukei(1).DecDATA11
                ' Tax-excluded amounts use the rounding setting and the slip date, with 0 as the
                ' third argument.
                .DecDATA8 = modMyTool.fncGet税抜額(.DecDATA4, modH0501MT.gint端数処理, 0, intDate)
                .DecDATA9 = modMyTool.fncGet税抜額(.DecDATA6, modH0501MT.gint端数処理, 0, intDate)
                .DecDATA10 = 0
                .DecDATA11 = 0
                .DecDATA12 = 0
                .DecDATA13 = 0
                .strMEMO1 = " "
                .strMEMO2 = " "

            End With

        End If

        '2017/09/01 i_dttrn から modH0501MT.gudtGoukei へデータを移し替える処理追加 Start

        For Each udtT28 As clsURTZ.ClsURTZ.Data_T In modH0501MT.glstData_T28
            ' T28 entries are copied field by field in list order, each as a new last row.
            i = modH0501MT.gudtGoukei.Length

            ReDim Preserve modH0501MT.gudtGoukei(i)
            With modH0501MT.gudtGoukei(i)
                .intGYO = i
                .intDKUBN = udtT28.intDKUBN
                .DecDATA1 = udtT28.DecDATA1
                .DecDATA2 = udtT28.DecDATA2
                .DecDATA3 = udtT28.DecDATA3
                .DecDATA4 = udtT28.DecDATA4
                .DecDATA5 = udtT28.DecDATA5
                .DecDATA6 = udtT28.DecDATA6
                .DecDATA7 = udtT28.DecDATA7
                .DecDATA8 = udtT28.DecDATA8
                .DecDATA9 = udtT28.DecDATA9
                .DecDATA10 = udtT28.DecDATA10
                .DecDATA11 = udtT28.DecDATA11
                .DecDATA12 = udtT28.DecDATA12
                .DecDATA13 = udtT28.DecDATA13
                .strMEMO1 = udtT28.strMEMO1
                .strMEMO2 = udtT28.strMEMO2
            End With
        Next

        '2017/09/01 T28 RowsのをdecDATAにセット
        For Each row In i_dttrn.Rows
            ' Each tax-breakdown row from i_dttrn becomes a type-101 row holding rate, tax number,
            ' taxed amounts and taxes, and then ReSetURKEI adjusts that new element.
            i = modH0501MT.gudtGoukei.Length

            ReDim Preserve modH0501MT.gudtGoukei(i)

            With modH0501MT.gudtGoukei(i)
                '区分 = 101
                .intGYO = i
                .intDKUBN = 101
                .DecDATA1 = CType(row("TaxRate"), Decimal)
                .DecDATA2 = CType(row("TaxNo"), Decimal)
                .DecDATA3 = CType(row("STaxedAmount"), Decimal)
                .DecDATA4 = CType(row("UTaxedAmount"), Decimal)
                .DecDATA5 = CType(row("STax"), Decimal)
                .DecDATA6 = CType(row("UTax"), Decimal)
                .DecDATA7 = CType(row("HTaxedAmount"), Decimal)
                .strMEMO1 = " "
                .strMEMO2 = " "
                ReSetURKEI(modH0501MT.gudtGoukei(i))
            End With
        Next
        '2017/09/01 T28 RowsのをdecDATAにセット 終了

        i = modH0501MT.gudtGoukei.Length

        ReDim Preserve modH0501MT.gudtGoukei(i)


        ' A reissue row is always appended last, carrying the return-source date, store and
        ' register as decimals and the fixed values 0, 9 and 3.
        With modH0501MT.gudtGoukei(i)
            .intGYO = i
            .intDKUBN = clsURTZ.enmT_DKUBN.再発行_T
            .DecDATA1 = CType(modMyTool.fncCheck_CInt(Me.txt返品元伝票日付.Text), Decimal)
            .DecDATA2 = CType(modMyTool.fncCheck_CInt(Me.txtTenpo.Text), Decimal)
            .DecDATA3 = CType(modMyTool.fncCheck_CInt(Me.txtRegi.Text), Decimal)
            .DecDATA4 = CType(modMyTool.fncCheck_CInt(Me.txt返品元伝票日付.Text), Decimal)
            .DecDATA5 = 0
            .DecDATA6 = 9
            .DecDATA7 = 3
            .strMEMO1 = " "
            .strMEMO2 = " "
        End With
        '総計行は出荷情報を搜したものからコピーする
        Dim lngTurn As Integer
        ' Starting at index 2, every later row takes staff, customer segment and time from index
        ' 1, so all appended rows share the header data of row 1; index 0 is left as it is.
        For lngTurn = 2 To modH0501MT.gudtGoukei.Length - 1
            modH0501MT.gudtGoukei(lngTurn).lngTANTO = modH0501MT.gudtGoukei(1).lngTANTO
            modH0501MT.gudtGoukei(lngTurn).intKYKSO = modH0501MT.gudtGoukei(1).intKYKSO
            modH0501MT.gudtGoukei(lngTurn).intUTIME = modH0501MT.gudtGoukei(1).intUTIME
        Next
        '2017/09/01 End


        ReSetBara()

        ' The detail and total arrays are handed to gobjURTZ only after all rows have been
        ' appended.
        gobjURTZ.mudtM = modH0501MT.gudtMeisai
        ReDim gobjURTZ.mudtT(modH0501MT.gudtGoukei.Length)
        gobjURTZ.mudtT = modH0501MT.gudtGoukei
        With gobjURTZ
            .mintTNMTNO = modH0501MT.gintIni端末
            .mlngTANTO = modMyTool.fncCheck_CLng(Me.txtTanto.Text)
            .mintKaisya = modH0501MT.gintIni会社
            .mstrPGMID = modH0501MT.gstrPGMID

            ' Max values are last indexes, so they are counts minus 1; the detail max comes from
            ' the grid's row count.
            .mintM_udt_Max = Me.mrsMeisai.RowCount - 1
            .mintMB_udt_Max = gobjURTZ.mudtMB.Length - 1
            .mintT_udt_Max = gobjURTZ.mudtT.Length - 1

            ' The read max is the detail count loaded earlier, which the delete-then-insert path
            ' below also uses for the old slip.
            .mintM_Raed_Max = modH0501MT.gintReadMax    'DTむこう側の件数
        End With

        '伝票処理
        Select Case enmMode
            ' In new mode, the success message is built here even when the insert fails; the
            ' message is used only when blnRtn is True.
            Case 処理Mode.新規
                blnRtn = gobjURTZ.FncURTZ_Insert_Syori()
                strMsg = "伝票番号 :   " & Me.txtDenp.Text & " を新規登録しました。"
            Case 処理Mode.変更
                ' A changed header key cannot be updated in place, so the slip is removed under
                ' the old key and inserted again under the new one.
                If gblnUpdateHedda Then
                    If ChangeKeyValue() Then
                        ' The duplicate check runs against the new key, so an existing slip there
                        ' stops the change before any deletion.
                        If fncGetDenpCount(False) > 0 Then
                            strMsg = "主要項目(画面上部の内容）が変更されていますが、既にこの伝票は在ります。" & vbCrLf
                            strMsg = strMsg & "                         処理を中止します。"
                            MessageBox.Show(strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            CntFP.mcntFPstrMsg = ""
                            CntFP.cntsubFP_Disp(FPDISP.MSG_ONLY)
                            Me.Cursor = Cursors.Default
                            Return False
                        End If
                        ' Check_JanBumon returns a positive line number when that detail line has
                        ' an item or department code missing from the masters.
                        Dim wLine As Integer = Check_JanBumon()
                        Dim key As clsURTZ.ClsURTZ.Data_Key


                        ' The new key is saved first, because mudtKey is swapped for the read key
                        ' while deleting.
                        key = gobjURTZ.mudtKey

                        If wLine > 0 Then
                            blnRtn = False
                            strMsg = wLine.ToString & " 行目の 商品コード 又は 部門コードが マスターに在りません。"
                            MessageBox.Show(strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Else
                            gobjURTZ.mudtKey = mudtReadKey
                            gobjURTZ.mintM_udt_Max = modH0501MT.gintReadMax
                            ' The delete uses the originally read key and detail count, so it
                            ' removes exactly the slip that was loaded.
                            blnRtn = gobjURTZ.FncURTZ_Delete_Syori(False)
                            If blnRtn Then
                                'ChangeKeyValue で 変更されている.
                                gobjURTZ.mudtKey = key
                                gobjURTZ.mintM_udt_Max = Me.mrsMeisai.RowCount - 1
                                ' The insert runs only when the delete succeeded, with the new key
                                ' and the current grid row count restored first.
                                blnRtn = gobjURTZ.FncURTZ_Insert_Syori(False, False)
                            End If
                            If blnRtn Then
                                ' The transaction is committed here only when both the delete and
                                ' the insert succeeded.
                                gobjURTZ.mtrnOracle.Commit()
                            End If
                        End If
                    Else  '通常の Update 処理
                        ' When the key is unchanged, or the header-update setting is off, a normal
                        ' update is used.
                        blnRtn = gobjURTZ.FncURTZ_Update_Syori()
                    End If
                Else
                    blnRtn = gobjURTZ.FncURTZ_Update_Syori()
                End If
                strMsg = "伝票番号 :   " & Me.txtDenp.Text & " を変更登録しました。"
            Case 処理Mode.削除
                blnRtn = gobjURTZ.FncURTZ_Delete_Syori()
                strMsg = "伝票番号 :   " & Me.txtDenp.Text & " を削除しました。"
        End Select

        ' On success, follow-up work runs, but its failures only show warnings and do not change
        ' the return value.
        If blnRtn Then
            Dim intWork As Integer
            Dim wResult As String


            ' Mod 100000 keeps the last five digits of the slip number; for example, 1234567
            ' becomes 34567.
            intWork = gobjURTZ.mudtKey.intDENP Mod 100000
            wResult = gobjToH0161MT.Start_H0161MT(intWork)

            ' An empty result means the follow-up program started without a message; any other
            ' text is shown as a warning.
            If Not wResult = "" Then
                MessageBox.Show(wResult, "確認", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If

            CntFP.mcntFPstrMsg = strMsg
            CntFP.cntsubFP_Disp(FPDISP.MSG_ONLY)

            ' Quick print runs only when the print group is visible and the print mode is 10 or
            ' more.
            If grpPrint.Visible And 10 <= modH0501MT.gintPrintMode Then
                QuickPrint(strMsg)
            End If

            '●Add Start 2009/12/03  ***************************************************
            '
            '＞　この場合　電子で行なう処理として
            '
            '  先に登録されている商品毎　売上個数を顧客サブマスターから
            '  減して復元してから、今回の処理へ進み結果で
            '  売上個数を加算してああ必要ガありま〜す。
            '
            '*************************************************************************

            ' 1)もし 手帳あり　かつ顧客サブマスタの使用区分=1 ならば and gintグループ区分 <= 2の時のみに
            ' 2)取引済みデータを処理する
            ' 3)リクエストをURに行う時にどうなるかは開発を進めて意見集約する
            ' 4)売上個数は伝票日付が 現在日付よりも小さい時のみとする。
            If (gblnKMF売掛残 And (gobjURTZ.mudtKey.lngKYAKU > 0)) Then
                Dim obj売掛 As New Frm売掛.cls売掛(gobjCommDB.mcnnMate)
                Dim blnKmfRtn As Boolean = False
                With gobjKmf
                    ' All valid flags are cleared first and only index 59 is set, so only the
                    ' field behind that flag is sent with the customer change.
                    For i = 0 To .mbln有効.Length - 1
                        .mbln有効(i) = False
                    Next

                    .mbln有効(59) = True
                    With .mudtKMF(0)
                        .mintKAISYA = gintIni会社
                        .mlngCCD = gobjURTZ.mudtKey.lngCCD
                        .mintTNMTNO = gintIni端末
                        .mstrPGMID = gstrPGMID
                        ' The receivable balance is read fresh for the slip's customer after the
                        ' slip write, so it includes this slip.
                        .mdecURIZAN = obj売掛.Get売掛残(gobjURTZ.mudtKey.lngKYAKU, gobjURTZ.mudtKey.lngCCD, 0)

                    End With
                    ' The customer file is sent only if fnc顧客_変更 succeeds, and a failure of either
                    ' step shows the same warning.
                    If .fnc顧客_変更() Then
                        blnKmfRtn = .Fnc送信顧客ファイル処理(1)
                    End If

                    If Not blnKmfRtn Then
                        strMsg = "顧客マスター 売掛残の更新に失敗しました。"
                        MessageBox.Show(strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    End If
                End With

            End If

            '●Add Start 2009/12/03  ***************************************
            If gblnKMFSUB And (gobjURTZ.mudtKey.lngCCD > 0) And (gobjURTZ.mudtKey.intS_DATE <= CInt(Today.ToString("yyyyMMdd"))) Then
                ' The sub-master update runs only for a positive customer code and a slip date not
                ' later than today, compared as yyyyMMdd integers; the mode goes in as its integer
                ' value.
                If Not gobjKmfSub.fncUpdateVALUE1(gobjURTZ, CInt(enmMode)) Then
                    strMsg = "顧客SUBマスターの 売上個数の更新に失敗しました。"
                    MessageBox.Show(strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            End If
            '●Add End
        Else
            ' On failure, the progress message is cleared so the footer does not keep showing the
            ' update in progress.
            strMsg = "伝票番号 :   " & Me.txtDenp.Text & " の登録(削除)に失敗しました。"
            MessageBox.Show(strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            CntFP.mcntFPstrMsg = ""
            CntFP.cntsubFP_Disp(FPDISP.MSG_ONLY)
        End If

        ' Every early return above also restores the cursor, so the wait cursor never stays after
        ' this method.
        Me.Cursor = Cursors.Default
        Return blnRtn
    End Function

    ''' <summary>
    ''' Builds one comma-separated line: the name, then level, init, index and tab stop as
    ''' four-digit zero-padded numbers, the focus value in five digits, strNewSet space-padded on
    ''' the left to width 8, and the two memos. For example, level 3 gives "0003". Format does not
    ''' truncate, so 12345 stays "12345". A Nothing strNewSet throws NullReferenceException at
    ''' PadLeft.
    ''' </summary>
    Private Function fncMake1Line(ByVal udt項目Data As 項目) As String

        Dim strLine As String

        strLine = udt項目Data.strName
        strLine = strLine & "," & Format(udt項目Data.intLevel, "0000")
        strLine = strLine & "," & Format(udt項目Data.intInit, "0000")
        strLine = strLine & "," & Format(udt項目Data.intIndex, "0000")
        strLine = strLine & "," & Format(udt項目Data.intTabStop, "0000")
        strLine = strLine & "," & Format(udt項目Data.intFocus, "00000")
        strLine = strLine & "," & udt項目Data.strNewSet.PadLeft(8)
        strLine = strLine & "," & udt項目Data.strMemo1
        strLine = strLine & "," & udt項目Data.strMemo2

        Return strLine
    End Function

End Class
