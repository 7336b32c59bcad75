Option Strict Off
Option Explicit On

''' <summary>
''' 設定(Shift+F5)：ヘッダー項目の設定(modH0501MT.gudt項目Data(1～10))とカーソル移動順を変える。
''' 保存(F12)で Yes、中止は F1・Esc
''' </summary>
Public Class frmH0501MT_設定
    Inherits Form

    ''' <summary>
    ''' Columns are read back by position in sub保存, so cell indexes 1 to 8 must follow the header
    ''' order below.
    ''' </summary>
    Friend WithEvents dgv項目 As New DataGridView With {.Dock = DockStyle.Fill, .AllowUserToAddRows = False, .AllowUserToDeleteRows = False,
        .RowHeadersVisible = False, .SelectionMode = DataGridViewSelectionMode.CellSelect}
    Friend cboカーソル移動順 As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Width = 200}

    Public Sub New()
        Me.Text = "設定"
        Me.Font = New Font("ＭＳ ゴシック", 11.25!)
        Me.ClientSize = New Size(900, 380)
        Me.StartPosition = FormStartPosition.CenterParent
        Me.MinimizeBox = False
        Me.MaximizeBox = False
        Me.KeyPreview = True

        Dim pnl As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 34}
        pnl.Controls.Add(New Label With {.Text = "カーソル移動順", .AutoSize = True, .Margin = New Padding(6, 8, 0, 0)})
        ' The item index equals the stored cursor-order value, 0 or 1.
        cboカーソル移動順.Items.AddRange(New Object() {"0: 画面の順", "1: 項目の順番"})
        pnl.Controls.Add(cboカーソル移動順)
        pnl.Controls.Add(New Label With {.Text = "F12:保存  F1:中止", .AutoSize = True, .Margin = New Padding(20, 8, 0, 0)})
        Me.Controls.Add(dgv項目)
        Me.Controls.Add(pnl)

        Dim strHead() As String = {"項目", "レベル", "初期値(0:現行 1:最後)", "順番", "停止(1)", "フォーカス", "既定値", "ガイド", "メモ"}
        For Each strName As String In strHead
            dgv項目.Columns.Add(strName, strName)
        Next
        ' The name column is read-only because sub保存 never writes it back.
        dgv項目.Columns(0).ReadOnly = True

        ' Item i is shown in grid row i - 1.
        For i As Integer = 1 To C_MAX_項目
            With modH0501MT.gudt項目Data(i)
                dgv項目.Rows.Add(.strName, .intLevel, .intInit, .intIndex, .intTabStop, .intFocus, .strNewSet, .strMemo1, .strMemo2)
            End With
        Next
        ' Any stored value other than 1 is shown as option 0.
        cboカーソル移動順.SelectedIndex = If(modH0501MT.gintCursorOrderType = 1, 1, 0)
    End Sub

    ''' <summary>
    ''' 画面の値を項目データに戻して保存(Yes)する
    ''' </summary>
    Friend Sub sub保存()
        ' EndEdit commits the cell still being edited, so its value is included in what is read
        ' back.
        dgv項目.EndEdit()
        For i As Integer = 1 To C_MAX_項目
            Dim cells As DataGridViewCellCollection = dgv項目.Rows(i - 1).Cells
            With modH0501MT.gudt項目Data(i)
                .intLevel = fncCheck_CInt(Convert.ToString(cells(1).Value))
                .intInit = fncCheck_CInt(Convert.ToString(cells(2).Value))
                .intIndex = fncCheck_CInt(Convert.ToString(cells(3).Value))
                .intTabStop = fncCheck_CInt(Convert.ToString(cells(4).Value))
                .intFocus = fncCheck_CInt(Convert.ToString(cells(5).Value))
                .strNewSet = Convert.ToString(cells(6).Value).Trim()
                ' Commas in both memo columns are replaced with 、 so the saved memo text never
                ' contains a comma.
                .strMemo1 = Convert.ToString(cells(7).Value).Replace(",", "、")
                .strMemo2 = Convert.ToString(cells(8).Value).Replace(",", "、")
            End With
        Next
        ' The selected index is stored directly as the order type.
        modH0501MT.gintCursorOrderType = cboカーソル移動順.SelectedIndex
        Me.DialogResult = DialogResult.Yes
    End Sub

    Private Sub frmH0501MT_設定_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.F12
                Call sub保存()
            Case Keys.F1, Keys.Escape
                Me.DialogResult = DialogResult.Cancel
        End Select
    End Sub

End Class
