' Loads a sales slip already read into gobjURTZ onto this form and supports finding and checking
' slips. sub表示_1伝票 fills the header, the grid, the totals, the tracking code and the extra
' records, then locks the key fields for the current mode. fnc検索_FrmDENP_GET and fnc検索ByMasterGet
' fill shared lookup dialogs, show them modally and copy the choice back onto the screen.
' fncGetDenpCount builds the slip key in gobjURTZ.mudtKey from the screen before counting. The key
' goes either to gobjURTZ or to a direct COUNT query. The grid helpers filter numeric key input
' and colour rows.
Imports Oracle.DataAccess.Client
Imports GrapeCity.Win.MultiRow

Partial Public Class frmH0501MT
    Inherits System.Windows.Forms.Form

    '2018/06/06 一括返品処理を売掛から行なう


    Private Sub sub表示_1伝票()
        Dim str会員 As String = ""
        '2007/02/19 Masterの複数週に対応
        Dim X As Integer

        ' The read maximum sets the array size, and all three detail arrays get five spare slots
        ' beyond it.
        gintReadMax = gobjURTZ.mintM_Raed_Max '30  '

        '売上明細情報
        ReDim gudtMeisai(gintReadMax + 5)
        ReDim gdec割引率Old(gintReadMax + 5)
        ReDim gudtMeisaiMemo(gintReadMax + 5)

        ' CopyTo writes from index 0, so gudtMeisai must be at least as long as mudtM; the sizing
        ' above depends on the same read maximum.
        gobjURTZ.mudtM.CopyTo(gudtMeisai, 0)

        '売上ヘッダ情報
        '2017/06/23 
        sub表示HeddaKey(gobjURTZ.mudtKey, gobjURTZ.mudtT(1))

        '2020/06/02
        txt返品元伝票日付.Text = gobjURTZ.mudtKey.intDDATE.ToString("0000/00/00")
        ' The return-origin date defaults to the key's DDATE. The first record from index 1 whose
        ' kind is 再発行_T overrides it with its DecDATA1.
        For X = 1 To gobjURTZ.mudtT.Length - 1
            If gobjURTZ.mudtT(X).intDKUBN = clsURTZ.enmT_DKUBN.再発行_T Then
                txt返品元伝票日付.Text = gobjURTZ.mudtT(X).DecDATA1.ToString("0000/00/00")
                Exit For
            End If
        Next

        '明細部表示
        subDisp_MrsGrid(gobjURTZ.mudtKey, gintReadMax)

        'S
        For X = 1 To gobjURTZ.mudtT.Length - 1
            ' Leaves X on the first record from index 1 with kind 0. That record supplies every
            ' total shown below.
            If gobjURTZ.mudtT(X).intDKUBN = 0 Then Exit For
        Next


        With gobjURTZ.mudtT(X)
            lblTkosu.Text = Format(.DecDATA2, "##,###,###,##0")   '個数
            ' Sales total is total minus tax minus subtotal discount. For example, DecDATA3 1100,
            ' DecDATA10 100 and DecDATA6 50 give 950.
            lblTURkei.Text = Format((.DecDATA3 - .DecDATA10) - .DecDATA6, "##,###,###,##0")    '売上計
            lblTtax.Text = Format(.DecDATA10, "##,###,###,##0")        '消費税
            lblTotal.Text = Format(.DecDATA3, "##,###,###,##0")       '合計
            ' The discount is shown negated after removing the subtotal discount. For example,
            ' DecDATA4 80 and DecDATA6 50 display -30.
            lblTNebiki.Text = Format((-1) * (.DecDATA4 - .DecDATA6), "##,###,###,##0") '値引額

            ' The subtotal discount is shown as a negative number, so a stored 50 appears as -50.
            txt小計値引.Text = Format((-1) * .DecDATA6, "##,###,###,##0")

            ' Any nonzero DecDATA13 checks the box. In change mode this value is later replaced by
            ' the item setting.
            chkPrint.Checked = Convert.ToBoolean(.DecDATA13)        '領収証フラグ   '2008/12/08追加
            '2010/06/30
            gint小計値引区分 = Convert.ToInt32(.DecDATA5)

            subTotal_Mrs(True)

            '2008/11/07レジ分追加
            'モバイルレジトラッキングポイント計算
            gintTrackingProCD = 0
            ' The list is cleared first so that loading another slip does not keep the previous
            ' slip's records. The loop covers every record, including index 0.
            glstData_T28.Clear()
            For Each T As clsURTZ.ClsURTZ.Data_T In gobjURTZ.mudtT
                ' If several Mobile_T records exist, the last one sets the tracking code. Because
                ' of the ElseIf, Mobile_T records never enter the list, even though their kind may
                ' exceed 20.
                If T.intDKUBN = clsURTZ.enmT_DKUBN.Mobile_T Then
                    gintTrackingProCD = Convert.ToInt32(T.DecDATA1)
                ElseIf T.intDKUBN > 20 AndAlso T.intDKUBN <> clsURTZ.enmT_DKUBN.再発行_T Then
                    glstData_T28.Add(T)
                End If
            Next

            '2009/02/10追加
            sub処理区分Fkey設定(genmMode)

            '2005/06/01
            With Me
                ' Key fields of a loaded slip are disabled so its key cannot change. The customer
                ' stays editable only outside delete mode and while header updates are allowed.
                .cboKUBUN.Enabled = False       '区分
                .txtTenpo.Enabled = False       '店舗
                .cboTenpo.Enabled = False       '2011/02/19 追加

                If genmMode = 処理Mode.削除 _
                        Or gblnUpdateHedda = False Then
                    .txt顧客.Enabled = False
                End If

                .txtDDate.Enabled = False       '発生日付
                .txtDenp.Enabled = False        '伝票番号

                .txtRegi.Enabled = False        'レジ番号

                '2020/06/02
                .txt返品元伝票日付.Enabled = False

                ' Unlike the key fields, the subtotal discount is always left editable after a
                ' slip is shown.
                .txt小計値引.Enabled = True

            End With

            ' Records the key of the slip just displayed in mudtReadKey.
            mudtReadKey = gobjURTZ.mudtKey

            '2008/12/08追加
            If genmMode = 処理Mode.変更 Then
                ' Both print boxes take the 納品書印刷 setting, but only while visible, so a hidden box
                ' always ends unchecked.
                chkPrint.Checked = CBool(gudt項目Data(KeyCtrl.納品書印刷).strNewSet) And chkPrint.Visible
                chkReceipt.Checked = CBool(gudt項目Data(KeyCtrl.納品書印刷).strNewSet) And chkReceipt.Visible
                mrsMeisai.Focus()
            ElseIf genmMode = 処理Mode.削除 Then
                '削除確認のフォーカス処理(09/11/10時点をもって、5以上の時に処理がおかしいので、変更をかける）
                CntFP.mcntFPstrMsg = " F12実行で、この伝票を削除します。"
                ' In delete mode the user is prompted and focus goes to function key 12 to
                ' confirm.
                CntFP.cntsubFP_Disp(FPDISP.MSG_ONLY)
                CntFP.cntsubFP_Focus(12)
            End If

        End With

    End Sub


    ''' <summary>
    ''' Returns True only when the slip dialog reports a choice. Otherwise the screen fields are
    ''' left as they were.
    ''' </summary>
    Private Function fnc検索_FrmDENP_GET() As Boolean

        fnc検索_FrmDENP_GET = False
        ' The dialog shares the main connection. Staff, slip number and customer are passed as 0,
        ' while category, slip date and store come from the screen.
        With mobjDENP_Get
            .mcnnMate = gobjCommDB.mcnnMate

            .gintInMode = 1
            .gintInDenpNo = 35
            .gintInIKaisya = gintIni会社
            '区分
            .gintIn区分 = cboKUBUN.SelectedIndex + 1
            '処理日付
            .gintIn処理日付 = 99999999
            '伝票日付
            .gintIn伝票日付 = fncCheck_CInt(txtDDate.Text)
            '店舗 
            .gintIn店舗 = fncCheck_CInt(txtTenpo.Text)
            '担当者 
            .glngIn担当者 = 0
            '伝票番号
            .gintIn伝票番号 = 0
            '顧客
            .glngIn顧客 = 0

        End With

        mobjDENP_Get.ShowDialog()

        Me.Refresh()

        If mobjDENP_Get.gblnOutFlag = True Then
            With mobjDENP_Get
                ' The dialog's category is one-based and the combo is zero-based, mirroring the +1
                ' used when passing it in.
                cboKUBUN.SelectedIndex = .gintOut区分 - 1
                txtDDate.Text = Format(.gintOut伝票日付, "0000/00/00")
                txtTenpo.Text = .gintOut店舗.ToString
                txtDenp.Text = .gintOut伝票番号.ToString
                txt顧客.Text = .glngOut顧客.ToString
                txtRegi.Text = .gintOutレジ番号.ToString

                fnc検索_FrmDENP_GET = True
            End With
        End If

    End Function

    ''' <summary>
    ''' マスターからコードを取得する
    ''' </summary>
    Private Function fnc検索ByMasterGet(ByVal intMaster As Integer, Optional ByVal lblNM As Label = Nothing) As Long

        ' Returns -1 unless a row is chosen in the master dialog.
        fnc検索ByMasterGet = -1

        With gFrmMs_Get
            .mblnInCond1_Flag = False
            .mstrInCond1_Name = ""
            .mlngInCond1_From = 0
            .mlngInCond1_To = 0
            .mblnInCond2_Flag = False
            .mstrInCond2_Name = ""
            .mlngInCond2_From = 0
            .mlngInCond2_To = 0

            '2012/02/05
            '仕入先選択(複写処理)
            If intMaster < 0 Then
                ' The dialog always receives a positive master number. The sign of intMaster is
                ' kept for the Select Case below, so -Tanto takes the staff path.
                .mintInMaster = intMaster * -1
            Else
                .mintInMaster = intMaster
            End If
            '会社コード
            .mintInKaisya = gintIni会社

            ' Each master sets its own range condition. Kyakusou fills range, label and sub-master
            ' 20 but leaves the flag False, so the height is not adjusted for it.
            Select Case .mintInMaster
                '2007/02/19 Masterの複数週に対応 (from)
                Case clsSETMF.enmSet_Master.Tenpo
                    .mblnInCond1_Flag = True
                    .mstrInCond1_Name = "店舗:"
                    .mlngInCond1_From = 0
                    .mlngInCond1_To = 999
                Case clsSETMF.enmSet_Master.Bumon
                    .mblnInCond1_Flag = True
                    .mstrInCond1_Name = "分類:"
                    .mlngInCond1_From = 0
                    .mlngInCond1_To = 9999

                Case clsSETMF.enmSet_Master.Siire
                    .mblnInCond1_Flag = True
                    .mstrInCond1_Name = "仕入先:"
                    .mlngInCond1_From = 0
                    .mlngInCond1_To = 999999
                Case clsSETMF.enmSet_Master.Kyakusou
                    .mblnInCond1_Flag = False
                    .mlngInCond1_From = 0
                    .mlngInCond1_To = 9999999999
                    .mstrInCond1_Name = "客層:"
                    .mintInMasterSub = 20
                Case clsSETMF.enmSet_Master.Kyaku
                    .mblnInCond1_Flag = False
            End Select
            '2007/02/19 Masterの複数週に対応 (to)
            '..サイズ調整
            If .mblnInCond1_Flag Then
                ' Height is set to 500 with one condition and 525 with two. Otherwise the shared
                ' form keeps the height from its previous use.
                .Height = 500
                If .mblnInCond2_Flag Then
                    .Height = 500 + 25
                End If
            End If

        End With

        ' mblnChk_Cancel is True only while the dialog is open.
        mblnChk_Cancel = True

        gFrmMs_Get.ShowDialog()

        mblnChk_Cancel = False

        With gFrmMs_Get

            If .mblnOutFlag Then

                Select Case intMaster
                    ' For staff, the chosen code goes to CntHP.mcntHP_NAME(8) before
                    ' subTANTO_Get(True) runs.
                    Case -clsSETMF.enmSet_Master.Tanto
                        CntHP.mcntHP_NAME(8) = .mlngOutCD.ToString
                        subTANTO_Get(True)
                    ' Bumon deliberately does nothing after selection and keeps focus where it is.
                    Case clsSETMF.enmSet_Master.Bumon
                    Case clsSETMF.enmSet_Master.Kyaku
                        ' A chosen customer is written as a plain integer, and focus then moves to
                        ' the next control.
                        txt顧客.Text = Format(.mlngOutCD, "0")
                        Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
                    Case Else
                        '2012/04/09 追加
                        Me.SelectNextControl(Me.ActiveControl, True, True, True, True)

                End Select

                fnc検索ByMasterGet = .mlngOutCD

                ' The optional label receives the chosen name with trailing spaces removed.
                If lblNM IsNot Nothing Then
                    lblNM.Text = .mstrOutNM.TrimEnd
                End If
            End If
        End With
    End Function

    ''' <summary>
    ''' 処理対象の伝票が存在するかをチェックする
    ''' 
    ''' 0:未登録  =0以上:存在
    ''' </summary>
    Private Function fncGetDenpCount(Optional ByVal blnFullKey As Boolean = False) As Integer

        ' Copies the screen values into gobjURTZ.mudtKey first, because both counting paths read
        ' that key.
        gobjURTZ.mintKaisya = gintIni会社

        '20161027 ADD START 
        With gobjURTZ

            With .mudtKey
                .intKAISYA = gintIni会社
                .intS_DATE = fncCheck_CInt(txtDDate.Text)
                .intTENPO = fncCheck_CInt(txtTenpo.Text)
                .intREGNO = fncCheck_CInt(txtRegi.Text)
                .intKUBN = cboKUBUN.SelectedIndex + 1

                '2012/07/21 
                '明細に「0」が入っていた場合の対応
                gobjKmf.mintKaisya = gintIni会社
                ' The customer is matched against the master through gobjKmf. A hit stores the
                ' master's code, and a miss stores 0 except in full-key mode. For example, an
                ' unknown 123 becomes 0 normally but stays 123 with blnFullKey.
                If gobjKmf.fncGetByCCD(fncCheck_CLng(txt顧客.Text)) = True Then
                    .lngKYAKU = gobjKmf.mudtKMF(0).mlngCD
                Else
                    .lngKYAKU = 0

                    If blnFullKey Then
                        .lngKYAKU = fncCheck_CLng(txt顧客.Text)
                    End If

                End If

                .intDDATE = fncCheck_CInt(txtDDate.Text)
                .intDENP = fncCheck_CInt(txtDenp.Text)

            End With
        End With
        '20161027 ADD   E N D 

        'URTZT1
        If blnFullKey = True Then
            ' Results are 0 when the slip is absent and positive when it exists. The full-key path
            ' also returns -1 on error.
            fncGetDenpCount = CheckDenpByFullKey()
        Else
            fncGetDenpCount = gobjURTZ.FncURTZ_Check(False)
        End If

        Exit Function


    End Function

    '20161103 ADD START 
    ''' <summary>
    ''' 0:未登録  =0以上:存在
    ''' </summary>
    Private Function CheckDenpByFullKey() As Integer

        Dim strSQL As String
        Dim intCount As Integer = 0

        strSQL = ""


        '検索
        strSQL = strSQL & " SELECT "
        ' Counts rows matching every key column and whose DELDATE is 0.
        strSQL = strSQL & "    COUNT(*) "
        strSQL = strSQL & " FROM URTZT "
        strSQL = strSQL & " WHERE "
        strSQL = strSQL & "       KAISYA = " & gintIni会社
        strSQL = strSQL & "   AND S_DATE = " & gobjURTZ.mudtKey.intS_DATE
        strSQL = strSQL & "   AND TENPO  = " & gobjURTZ.mudtKey.intTENPO
        strSQL = strSQL & "   AND REGNO  = " & gobjURTZ.mudtKey.intREGNO
        strSQL = strSQL & "   AND KUBN   = " & gobjURTZ.mudtKey.intKUBN
        strSQL = strSQL & "   AND KYAKU  = " & gobjURTZ.mudtKey.lngKYAKU
        strSQL = strSQL & "   AND DDATE  = " & gobjURTZ.mudtKey.intDDATE
        strSQL = strSQL & "   AND DENP   = " & gobjURTZ.mudtKey.intDENP
        strSQL = strSQL & "   AND DELDATE = 0 "

        Try
            Using com As OracleCommand = gobjCommDB.mcnnMate.CreateCommand
                com.CommandType = CommandType.Text
                com.CommandText = strSQL

                '実行
                Using dtread As OracleDataReader = com.ExecuteReader()

                    ' COUNT yields one row. If none is read, intCount stays 0.
                    If dtread.Read() Then
                        intCount = CInt(dtread(0))
                    End If

                End Using

            End Using

        Catch ex As Exception
            ' Any failure returns -1 and logs the SQL text, so callers can tell an error apart
            ' from a zero count.
            intCount = -1
            gobjCommDB.psbログ出力ERR(gstrPGMID, strSQL, Nothing)
        End Try

        Return intCount

    End Function
    '20161103 ADD    E N D 

    ''' <summary>
    ''' マルチロウ　EditControl
    ''' </summary>
    Private Sub mrsMeisai_EditingControlShowing(ByVal sender As Object, ByVal e As GrapeCity.Win.MultiRow.EditingControlShowingEventArgs) Handles mrsMeisai.EditingControlShowing
        ' Handlers are removed before being added so that a reused editing control never fires the
        ' same handler twice.
        Dim ctrl As Control = e.Control

        If ctrl IsNot Nothing Then

            RemoveHandler ctrl.KeyDown, AddressOf Me.EditingControl_KeyDown
            AddHandler ctrl.KeyDown, AddressOf Me.EditingControl_KeyDown

            RemoveHandler ctrl.DoubleClick, AddressOf Me.EditingControl_DoubleClick
            AddHandler ctrl.DoubleClick, AddressOf Me.EditingControl_DoubleClick

            ' KeyPress filtering is attached only when the current cell is numeric, because the
            ' handler casts CurrentCell to NumericUpDownCell.
            If TypeOf mrsMeisai.CurrentCell Is GrapeCity.Win.MultiRow.NumericUpDownCell Then
                RemoveHandler ctrl.KeyPress, AddressOf Me.EditingControl_KeyPress
                AddHandler ctrl.KeyPress, AddressOf Me.EditingControl_KeyPress
            End If

        End If

    End Sub

    ''' <summary>
    ''' マルチロウ数値フォーマットチェック
    ''' </summary>
    Private Sub EditingControl_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)

        Dim cell As GrapeCity.Win.MultiRow.NumericUpDownCell = DirectCast(mrsMeisai.CurrentCell, GrapeCity.Win.MultiRow.NumericUpDownCell)

        ' Backspace and Enter always pass. A minus sign is blocked when the minimum is not
        ' negative, and a decimal point is blocked when the cell has no decimal places.
        Select Case e.KeyChar
            Case ControlChars.Back
            Case ControlChars.Cr
            Case "-"c
                If cell.Minimum >= 0 Then
                    e.Handled = True
                End If
            Case "."c
                If cell.DecimalPlaces = 0 Then
                    e.Handled = True
                End If
            Case Else
                Dim ctrl As Control = DirectCast(sender, Control)

                ' The check runs on the text before the new key is added and skips the WARIBIKI
                ' cell. The integer part, with commas removed, is compared with the digit count of
                ' Maximum. With Maximum 9999, "12,345.6" becomes "12345" (5 > 4), so the key is
                ' rejected.
                If ctrl.Text IsNot Nothing AndAlso cell.Name <> "WARIBIKI" Then
                    Dim s As String = ctrl.Text
                    Dim idx As Integer = s.IndexOf("."c)
                    If idx >= 0 Then
                        s = s.Substring(0, idx)
                    End If
                    s = s.Replace(",", "")
                    If (Len(s)) > cell.Maximum.ToString.Length Then
                        e.Handled = True
                    End If
                End If

        End Select
    End Sub

    ''' <summary>
    ''' Paints every cell in the row with the colour, using the same colour for the disabled state.
    ''' The gradient style is set to Horizontal.
    ''' </summary>
    Private Sub ChageRowColor(ByVal intMRow As Integer, ByVal color As System.Drawing.Color)
        For Each cel In mrsMeisai.Rows(intMRow).Cells

            cel.Style.GradientStyle = GrapeCity.Win.MultiRow.GradientStyle.Horizontal

            cel.Style.BackColor = color
            cel.Style.DisabledBackColor = color
        Next

    End Sub

    ''' <summary>
    ''' Colours only numeric cells, red when negative and black otherwise. An empty value converts
    ''' to 0 and stays black.
    ''' </summary>
    Private Sub SetForeColor(ByVal intMRow As Integer)

        '▼▼▼ 2017/04/12 VS2012化対応
        For Each cel In mrsMeisai.Rows(intMRow).Cells
            If TypeOf cel Is GrapeCity.Win.MultiRow.NumericUpDownCell Then
                If CDec(cel.Value) < 0 Then
                    cel.Style.ForeColor = Color.Red
                Else
                    cel.Style.ForeColor = Color.Black
                End If
            End If
        Next
        '▲▲▲ 2017/04/12 VS2012化対応

    End Sub

    ''' <summary>
    ''' Holds string values named after screen items, such as category, store, customer, register,
    ''' sales date and slip number, plus an integer cursor-move order.
    ''' </summary>
    Public Structure XmlData
        Public Xml名称 As String
        Public Xmlタイトル As String
        Public XmlMyPrinter As String
        Public Xml区分 As String
        Public Xml納品書印刷 As String
        Public Xml店舗 As String
        Public Xml顧客 As String
        Public Xml客層 As String
        Public Xml担当者 As String
        Public Xml備考 As String
        Public Xmlレジ番号 As String
        Public Xml売上日付 As String
        Public Xml伝票番号 As String
        Public Xmlカーソル移動順 As Integer
    End Structure


End Class
