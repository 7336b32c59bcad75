' Stand-in for the maker's FrmPassWard dialog: the password asked before changing or deleting a slip.
Namespace FrmPassWard
    Public Class frmPassW
        Inherits Form
    End Class
End Namespace
