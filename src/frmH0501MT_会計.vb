Option Strict Off
Option Explicit On

''' <summary>
''' 会計(F5)：小計値引と支払(現金・クレジット・売掛、4行まで)を入力して伝票を登録する。
''' 決定(F12)で gudtGoukei の1行目の後ろに支払行を加える。中止は F1・Esc
''' </summary>
Public Class frmH0501MT_会計
    Inherits Form

    ''' <summary>
    ''' Up to four payment rows; each control array below is declared with upper bound C_MAX_支払 - 1,
    ''' giving indexes 0 to 3.
    ''' </summary>
    Private Const C_MAX_支払 As Integer = 4
    ''' <summary>
    ''' Tender codes are compared with the CD column of gdtbTENDER through fncCode; any code above 0
    ''' that is not 1 counts as non-cash in fnc釣銭.
    ''' </summary>
    Private Const C_現金 As Integer = 1
    Private Const C_クレジット As Integer = 2
    Private Const C_売掛 As Integer = 3

    ''' <summary>
    ''' Supplies the customer number text and GetTaxKin for the tax recalculation.
    ''' </summary>
    Private ReadOnly mfrmParent As frmH0501MT

    ''' <summary>
    ''' Load formats these totals into the labels, so they must hold the slip's values before the
    ''' form is shown.
    ''' </summary>
    Public mdec売価計 As Decimal
    Public mdec消費税 As Decimal
    Public mdec伝票合計 As Decimal
    Public mdec小計値引 As Decimal
    Public mdec小計値引対象額 As Decimal

    Friend lbl売価計 As New Label
    Friend txt小計値引 As New TextBox With {.TextAlign = HorizontalAlignment.Right}
    Friend lblTtax As New Label
    Friend lbl伝票合計 As New Label
    Friend lbl顧客 As New Label
    Friend lbl釣銭 As New Label
    ''' <summary>
    ''' The arrays hold Nothing until subInitializeComponent creates each row's controls.
    ''' </summary>
    Friend cbo支払(C_MAX_支払 - 1) As ComboBox
    Friend txt金額(C_MAX_支払 - 1) As TextBox
    Friend cboCredit(C_MAX_支払 - 1) As ComboBox
    Friend cbo回数(C_MAX_支払 - 1) As ComboBox

    Public Sub New(ByVal frmParent As frmH0501MT)
        mfrmParent = frmParent
        Call subInitializeComponent()
    End Sub

#Region "画面"

    Private Sub subInitializeComponent()
        Me.Text = "会計"
        Me.Font = New Font("ＭＳ ゴシック", 11.25!)
        Me.ClientSize = New Size(620, 330)
        Me.StartPosition = FormStartPosition.CenterParent
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MinimizeBox = False
        Me.MaximizeBox = False
        Me.KeyPreview = True

        Dim strTitle() As String = {"売価計", "小計値引", "消費税", "伝票合計", "顧客"}
        Dim ctrlValue() As Control = {lbl売価計, txt小計値引, lblTtax, lbl伝票合計, lbl顧客}
        For i As Integer = 0 To strTitle.Length - 1
            ' Title labels sit 30 pixels apart; the customer row (i = 4) is wider and left-aligned
            ' because it shows a name, not an amount.
            Me.Controls.Add(New Label With {.Text = strTitle(i), .Location = New Point(12, 14 + i * 30), .Size = New Size(90, 22)})
            ctrlValue(i).Location = New Point(110, 12 + i * 30)
            ctrlValue(i).Size = New Size(If(i = 4, 300, 120), 22)
            If TypeOf ctrlValue(i) Is Label Then
                DirectCast(ctrlValue(i), Label).TextAlign = If(i = 4, ContentAlignment.MiddleLeft, ContentAlignment.MiddleRight)
                DirectCast(ctrlValue(i), Label).BorderStyle = BorderStyle.Fixed3D
            End If
            Me.Controls.Add(ctrlValue(i))
        Next

        Dim strHead() As String = {"支払方法", "金額", "クレジット会社", "支払回数"}
        For j As Integer = 0 To 3
            ' Headers start at x 12, 162, 312 and 462, matching the four payment columns created
            ' below.
            Me.Controls.Add(New Label With {.Text = strHead(j), .Location = New Point(12 + j * 150, 166), .Size = New Size(140, 20)})
        Next
        For i As Integer = 0 To C_MAX_支払 - 1
            ' Row i sits at y 188 + 28·i, so the last row (i = 3) starts at 272 inside the
            ' 330-pixel client area.
            cbo支払(i) = New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Location = New Point(12, 188 + i * 28), .Size = New Size(140, 22)}
            txt金額(i) = New TextBox With {.TextAlign = HorizontalAlignment.Right, .Location = New Point(162, 188 + i * 28), .Size = New Size(140, 22)}
            cboCredit(i) = New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Location = New Point(312, 188 + i * 28), .Size = New Size(140, 22)}
            cbo回数(i) = New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Location = New Point(462, 188 + i * 28), .Size = New Size(140, 22)}
            Me.Controls.AddRange(New Control() {cbo支払(i), txt金額(i), cboCredit(i), cbo回数(i)})
            ' Leaving any amount box refreshes the change display.
            AddHandler txt金額(i).Leave, AddressOf sub金額_Leave
        Next
        Me.Controls.Add(New Label With {.Text = "お釣り", .Location = New Point(312, 14), .Size = New Size(90, 22)})
        lbl釣銭.Location = New Point(410, 12)
        lbl釣銭.Size = New Size(120, 22)
        lbl釣銭.TextAlign = ContentAlignment.MiddleRight
        lbl釣銭.BorderStyle = BorderStyle.Fixed3D
        Me.Controls.Add(lbl釣銭)
        Me.Controls.Add(New Label With {.Text = "F12:決定  F1:中止", .Location = New Point(312, 104), .Size = New Size(290, 22)})
        ' Leaving the discount box recomputes tax, slip total and change.
        AddHandler txt小計値引.Leave, Sub() sub小計値引計算()
    End Sub

    ''' <summary>
    ''' 支払方法・クレジット会社・支払回数の一覧と合計を表示する。1行目は現金で伝票合計
    ''' </summary>
    Private Sub frmH0501MT_会計_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        Call subMF_Index_Get_Tender(Nothing)
        Call subMF_Index_Get_Credit(Nothing)
        Call subMF_Index_Get_支払回数(Nothing)
        ' The customer table is loaded only when it has not been loaded yet.
        If gdtbKMF Is Nothing Then Call subMF_Index_Get_Kmf(Nothing)

        For i As Integer = 0 To C_MAX_支払 - 1
            ' A blank item is added first, so combo index n corresponds to table row n - 1 and
            ' index 0 means nothing chosen; fncIndex and fncCode depend on this.
            cbo支払(i).Items.Add("")
            For Each row As DataRow In gdtbTENDER.Rows
                cbo支払(i).Items.Add(row("NM"))
            Next
            cboCredit(i).Items.Add("")
            For Each row As DataRow In gdtbCREDIT.Rows
                cboCredit(i).Items.Add(row("NM"))
            Next
            cbo回数(i).Items.Add("")
            For Each row As DataRow In gdtbKAISUU.Rows
                cbo回数(i).Items.Add(row("NM"))
            Next
        Next

        lbl売価計.Text = Format(mdec売価計, "#,###,##0")
        txt小計値引.Text = Format(mdec小計値引, "#,###,##0")
        lblTtax.Text = Format(mdec消費税, "#,###,##0")
        lbl伝票合計.Text = Format(mdec伝票合計, "#,###,##0")
        lbl顧客.Text = fncGetNM_MyTable(gdtbKMF, fncCheck_CLng(mfrmParent.txt顧客.Text))

        ' The first row defaults to cash for the whole slip total; if no tender row has code 1,
        ' fncIndex returns 0 and the row stays blank.
        cbo支払(0).SelectedIndex = fncIndex(gdtbTENDER, C_現金)
        txt金額(0).Text = Format(mdec伝票合計, "#,###,##0")
        Call sub金額_Leave(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' 一覧表のコードの行の番号(コンボボックスの先頭は空白)
    ''' </summary>
    Private Shared Function fncIndex(ByVal dtb As DataTable, ByVal intCD As Integer) As Integer
        For i As Integer = 0 To dtb.Rows.Count - 1
            ' For example, cash in table row 0 gives combo index 1.
            If CInt(dtb.Rows(i)("CD")) = intCD Then Return i + 1
        Next
        Return 0
    End Function

    Private Shared Function fncCode(ByVal dtb As DataTable, ByVal cbo As ComboBox) As Integer
        ' Both the blank item (0) and no selection (-1) map to code 0.
        If cbo.SelectedIndex <= 0 Then Return 0
        Return CInt(dtb.Rows(cbo.SelectedIndex - 1)("CD"))
    End Function

    Private Sub frmH0501MT_会計_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.F12
                Call sub決定()
            Case Keys.F1, Keys.Escape
                Me.DialogResult = DialogResult.Cancel
            Case Keys.Enter
                ' SuppressKeyPress keeps Enter from reaching the focused control, so it only moves
                ' focus to the next control.
                e.SuppressKeyPress = True
                Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End Select
    End Sub

#End Region

#Region "計算"

    ''' <summary>
    ''' 小計値引から消費税(親画面の GetTaxKin)と伝票合計を計算し直す
    ''' </summary>
    Friend Sub sub小計値引計算()
        mdec小計値引 = fncCheck_CLng(txt小計値引.Text)
        Dim decTax As Decimal = mfrmParent.GetTaxKin(mdec小計値引, mdec小計値引対象額)
        ' For example, sales 10,000, tax 900 and discount 1,000 give a total of 9,900.
        mdec伝票合計 = mdec売価計 + decTax - mdec小計値引
        txt小計値引.Text = Format(mdec小計値引, "#,###,##0")
        lblTtax.Text = Format(decTax, "#,###,##0")
        lbl伝票合計.Text = Format(mdec伝票合計, "#,###,##0")
        Call sub金額_Leave(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' お釣り：現金の支払のうち、伝票合計から現金以外の支払を引いた残りを超える分
    ''' </summary>
    Friend Function fnc釣銭() As Decimal
        Dim dec現金 As Decimal = 0
        Dim dec現金以外 As Decimal = 0
        For i As Integer = 0 To C_MAX_支払 - 1
            If fncCode(gdtbTENDER, cbo支払(i)) = C_現金 Then
                dec現金 += fncCheck_CLng(txt金額(i).Text)
            ElseIf fncCode(gdtbTENDER, cbo支払(i)) > 0 Then
                dec現金以外 += fncCheck_CLng(txt金額(i).Text)
            End If
        Next
        ' For example, total 9,900, credit 5,000 and cash 10,000 leave 4,900 due in cash, so
        ' change is 5,100; if non-cash payments exceed the total, all cash is change.
        Return Math.Max(0, dec現金 - Math.Max(0, mdec伝票合計 - dec現金以外))
    End Function

    Private Sub sub金額_Leave(ByVal sender As Object, ByVal e As EventArgs)
        lbl釣銭.Text = Format(fnc釣銭(), "#,###,##0")
    End Sub

#End Region

#Region "決定"

    ''' <summary>
    ''' 支払の合計が伝票合計に合えば、gudtGoukei の1行目の後ろに支払行(現金はお釣りを引いた額)を加え、
    ''' 販促を選んで Yes で閉じる
    ''' </summary>
    Friend Sub sub決定()
        Dim dec釣銭 As Decimal = fnc釣銭()
        ' Starting from minus the change means only the cash actually kept counts; with the
        ' figures above, -5,100 + 15,000 equals the total 9,900.
        Dim dec支払計 As Decimal = -dec釣銭
        Dim strMsg As String = ""

        For i As Integer = 0 To C_MAX_支払 - 1
            Dim intKind As Integer = fncCode(gdtbTENDER, cbo支払(i))
            If intKind = 0 Then Continue For
            dec支払計 += fncCheck_CLng(txt金額(i).Text)
            ' If several rows fail, the last row's message is the one shown.
            If intKind = C_クレジット AndAlso fncCode(gdtbCREDIT, cboCredit(i)) = 0 Then strMsg = "クレジット会社を選択してください。"
            If intKind = C_売掛 AndAlso fncCheck_CLng(mfrmParent.txt顧客.Text) = 0 Then strMsg = "売掛は顧客を入力した伝票だけです。"
        Next
        ' The sum is checked only when no row-level message was set.
        If strMsg = "" AndAlso dec支払計 <> mdec伝票合計 Then strMsg = "支払の合計が伝票合計と合いません。"
        If strMsg <> "" Then
            MessageBox.Show(strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If

        ' ReDim without Preserve discards any earlier contents and leaves two elements before the
        ' payment rows are appended.
        ReDim modH0501MT.gudtGoukei(1)
        For i As Integer = 0 To C_MAX_支払 - 1
            Dim intKind As Integer = fncCode(gdtbTENDER, cbo支払(i))
            If intKind = 0 Then Continue For
            Dim udt取引行 As modH0501MT.T_取引行
            udt取引行.dec取引金額 = fncCheck_CLng(txt金額(i).Text)
            If intKind = C_現金 Then
                ' Change is taken from cash rows in order, each up to its own amount; cash rows of
                ' 3,000 and 7,000 with change 5,100 record 0 and 4,900.
                udt取引行.dec釣銭 = Math.Min(dec釣銭, udt取引行.dec取引金額)
                udt取引行.dec取引金額 -= udt取引行.dec釣銭
                dec釣銭 -= udt取引行.dec釣銭
            End If
            ' Credit company and installment codes are stored for every kind, as 0 when left
            ' blank.
            udt取引行.intCredit区分 = fncCode(gdtbCREDIT, cboCredit(i))
            udt取引行.intCredit回数 = fncCode(gdtbKAISUU, cbo回数(i))
            modH0501MT.subAdd売上合計(intKind, udt取引行)
        Next

        If modH0501MT.gintTrackingPro = 1 Then
            Using frm As New frmTrackingPro
                frm.ShowDialog(Me)
            End Using
        End If

        ' Setting DialogResult closes the modal form and reports success to the caller.
        Me.DialogResult = DialogResult.Yes
    End Sub

#End Region

End Class
