' Stand-in for the maker's Frm顧客売上履歴 dialog: the sales history of a customer.
Namespace Frm顧客売上履歴
    Public Class mFrm顧客売上履歴
        Inherits Form

        Public CommDB As clsCommDB.mclsCommDB
        Public lngCCD As Long
        Public intSyohnTenpoLock As Integer
        Public intSyoriTenpo As Integer
        Public intMyTenpo As Integer
    End Class
End Namespace
