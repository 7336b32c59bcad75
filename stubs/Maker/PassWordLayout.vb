' Part of the stand-in for the maker's dialogs: the layout shared by the two password dialogs.
Friend Module PassWordLayout

    ''' <summary>Lays the dialog out with its prompt and a masked text box; returns the box.</summary>
    Friend Function Layout(frm As Form, strTitle As String) As TextBox
        Dim txt As New TextBox With {.UseSystemPasswordChar = True, .Location = New Point(12, 36), .Width = 200}
        frm.Text = strTitle
        frm.ClientSize = New Size(224, 72)
        frm.StartPosition = FormStartPosition.CenterParent
        frm.FormBorderStyle = FormBorderStyle.FixedDialog
        frm.MinimizeBox = False
        frm.MaximizeBox = False
        frm.KeyPreview = True
        frm.Controls.Add(New Label With {.Text = "パスワードを入力してください", .Location = New Point(12, 10), .AutoSize = True})
        frm.Controls.Add(txt)
        Return txt
    End Function

End Module
