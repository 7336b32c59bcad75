' Part of the stand-in for the maker's dialogs: the list of a search dialog (a filter box and a
' read-only grid). Enter or a double click picks the current row, Esc closes the dialog.
Friend Class PickList
    Private ReadOnly mfrm As Form
    Private ReadOnly mtxtFilter As New TextBox With {.Dock = DockStyle.Top}
    Private ReadOnly mgrdList As New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False,
        .AllowUserToDeleteRows = False, .SelectionMode = DataGridViewSelectionMode.FullRowSelect, .MultiSelect = False,
        .RowHeadersVisible = False, .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill}
    Private ReadOnly mactPicked As Action(Of DataRow)
    Private mdtvList As DataView

    ''' <summary>Lays the list out on the dialog; actPicked (Nothing for a list only to look at)
    ''' gets the picked row.</summary>
    Friend Sub New(frm As Form, strTitle As String, actPicked As Action(Of DataRow))
        mfrm = frm
        mactPicked = actPicked
        frm.Text = strTitle
        frm.ClientSize = New Size(640, 420)
        frm.StartPosition = FormStartPosition.CenterParent
        frm.KeyPreview = True
        frm.MinimizeBox = False
        frm.MaximizeBox = False
        frm.ShowInTaskbar = False
        frm.Controls.Add(mgrdList)
        frm.Controls.Add(mtxtFilter)
        AddHandler mtxtFilter.TextChanged, Sub() subFilter()
        AddHandler mgrdList.CellDoubleClick, Sub() subPick()
        AddHandler frm.KeyDown, AddressOf subKeyDown
    End Sub

    ''' <summary>Shows the rows; the filter box narrows them to the rows whose text holds what is typed.</summary>
    Friend Sub Bind(dtb As DataTable)
        mdtvList = dtb.DefaultView
        mtxtFilter.Text = ""
        mgrdList.DataSource = mdtvList
        mtxtFilter.Select()
    End Sub

    Private Sub subFilter()
        If mdtvList Is Nothing Then Return
        Dim strText As String = mtxtFilter.Text.Replace("'", "''").Replace("[", "").Replace("]", "").Replace("*", "").Replace("%", "")
        Dim lst As New List(Of String)
        For Each col As DataColumn In mdtvList.Table.Columns
            lst.Add("CONVERT([" & col.ColumnName & "], 'System.String') LIKE '*" & strText & "*'")
        Next
        mdtvList.RowFilter = If(strText = "", "", String.Join(" OR ", lst))
    End Sub

    Private Sub subPick()
        If mactPicked Is Nothing OrElse mgrdList.CurrentRow Is Nothing Then Return
        mactPicked(DirectCast(mgrdList.CurrentRow.DataBoundItem, DataRowView).Row)
        mfrm.DialogResult = DialogResult.OK
    End Sub

    Private Sub subKeyDown(sender As Object, e As KeyEventArgs)
        Select Case e.KeyCode
            Case Keys.Enter
                e.SuppressKeyPress = True
                subPick()
            Case Keys.Escape
                mfrm.DialogResult = DialogResult.Cancel
            Case Keys.Down, Keys.Up
                If mtxtFilter.Focused AndAlso mgrdList.Rows.Count > 0 Then
                    Dim intRow As Integer = If(mgrdList.CurrentRow Is Nothing, 0, mgrdList.CurrentRow.Index) + If(e.KeyCode = Keys.Down, 1, -1)
                    mgrdList.CurrentCell = mgrdList.Rows(Math.Max(0, Math.Min(mgrdList.Rows.Count - 1, intRow))).Cells(0)
                    e.Handled = True
                End If
        End Select
    End Sub
End Class
