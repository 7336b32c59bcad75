''' <summary>
''' Lets the user pick an entry from a grid bound to the shared table
''' modH0501MF_Get.gdtbTrackingPro, and returns the choice in gintTrackingProCD. Double-click or
''' Enter stores the row's CD value and closes the form. Clear (or F9) sets the value to 0 and
''' closes. Exit (or F1) closes without changing it, so the caller sees its earlier value.
''' </summary>
Public Class frmTrackingPro

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click

        Me.Close()

    End Sub

    Private Sub frmTrackingPro_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode

            Case Keys.F1
                btnExit_Click(sender, e)

            Case Keys.F9
                btnClear_Click(sender, e)
        End Select

    End Sub

    Private Sub frmTrackingPro_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown

        ' The grid is bound on Shown, so it shows the table's rows as they are when the form first
        ' appears.
        dgvTrackingPro.DataSource = modH0501MF_Get.gdtbTrackingPro

    End Sub

    Private Sub dgvTrackingPro_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvTrackingPro.CellDoubleClick

        ' The header row has index -1, so this check keeps a header double-click from reading a
        ' cell.
        If e.RowIndex < 0 Then Exit Sub
        gintTrackingProCD = dgvTrackingPro.Rows(e.RowIndex).Cells("CD").Value()
        Me.Close()

    End Sub

    Private Sub dgvTrackingPro_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dgvTrackingPro.KeyDown

        ' CurrentRow is Nothing when the grid has no rows, so Enter on an empty grid does nothing.
        If e.KeyCode = Keys.Enter AndAlso dgvTrackingPro.CurrentRow IsNot Nothing AndAlso dgvTrackingPro.CurrentRow.Index >= 0 Then
            gintTrackingProCD = dgvTrackingPro.CurrentRow.Cells("CD").Value()
            Me.Close()
        End If

    End Sub

    Private Sub btnClear_Click(sender As Object, e As EventArgs) Handles btnClear.Click

        gintTrackingProCD = 0
        Me.Close()

    End Sub
End Class
