' Stand-in for the maker's Frm商品売上履歴 dialog: the sales history of a product.
Namespace Frm商品売上履歴
    Public Class mFrm商品売上履歴
        Inherits Form

        Public CommDB As clsCommDB.mclsCommDB
        Public lngJAN As Long
        Public intSyohnTenpoLock As Integer
        Public intSyoriTenpo As Integer
        Public intMyTenpo As Integer
    End Class
End Namespace
