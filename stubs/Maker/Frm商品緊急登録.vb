' Stand-in for the maker's Frm商品緊急登録 dialog: the emergency registration of a product.
Namespace Frm商品緊急登録
    Public Class Frm商品緊急登録
        Inherits Form

        Public gstrInPGMID As String
        Public gintIn端数処理 As Integer
        Public gintInKinkyu As Integer
        Public gintInSyohnTenpoLock As Integer
        Public gintJan_Head As Integer
        Public CommDB As clsCommDB.mclsCommDB
        Public gFrmMs_Get As frmMASTER_GET.mfrmMASTER_GET
        Public gintInTenpo As Integer
        Public SyohnCd As Long
    End Class
End Namespace
