' Stand-in for the maker's FrmPassWard dialog: the password asked before changing or deleting a
' slip. The password is the super password of the start-up settings (XmlSuperPassWord); only the
' right one gives DialogResult Yes.
Imports System.IO
Imports System.Xml.Serialization

Namespace FrmPassWard
    Public Class frmPassW
        Inherits Form

        Private ReadOnly mtxtPassWord As TextBox

        Public Sub New()
            mtxtPassWord = PassWordLayout.Layout(Me, "パスワード")
        End Sub

        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            If e.KeyCode = Keys.Escape Then DialogResult = DialogResult.Cancel
            If e.KeyCode <> Keys.Enter Then Return
            e.SuppressKeyPress = True
            Dim objSetting As clsCommDB.Xml初期設定Data
            Using sr As New StreamReader(Path.Combine(Application.StartupPath, "INI", "初期設定.xml"))
                objSetting = DirectCast(New XmlSerializer(GetType(clsCommDB.Xml初期設定Data)).Deserialize(sr), clsCommDB.Xml初期設定Data)
            End Using
            If mtxtPassWord.Text <> "" AndAlso mtxtPassWord.Text = objSetting.XmlSuperPassWord Then
                DialogResult = DialogResult.Yes
            Else
                MessageBox.Show("パスワードが違います。", "確認", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                mtxtPassWord.SelectAll()
            End If
        End Sub
    End Class
End Namespace
