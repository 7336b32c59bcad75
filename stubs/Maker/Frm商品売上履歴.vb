' Stand-in for the maker's Frm商品売上履歴 dialog: the sales history of a product from the saved
' slips, of the store intMyTenpo (of every store at the head office, intSyoriTenpo 99999).
Namespace Frm商品売上履歴
    Public Class mFrm商品売上履歴
        Inherits Form

        Public CommDB As clsCommDB.mclsCommDB
        Public lngJAN As Long
        Public intSyohnTenpoLock As Integer
        Public intSyoriTenpo As Integer
        Public intMyTenpo As Integer

        Private ReadOnly mobjList As New PickList(Me, "商品売上履歴", Nothing)

        Protected Overrides Sub OnLoad(e As EventArgs)
            MyBase.OnLoad(e)
            Text = "商品売上履歴  " & lngJAN.ToString()
            mobjList.Bind(DB.Table(CommDB.mcnnMate, "SELECT M.DDATE AS 伝票日付, M.DENP AS 伝票番号, M.TENPO AS 店舗, M.CCD AS 顧客," &
                " COALESCE(K.NM, '') AS 顧客名, M.KOSU AS 数量, M.URKIN AS 売上単価, M.URKEI AS 売上金額 FROM URTZM M" &
                " LEFT JOIN KMF K ON K.KAISYA = M.KAISYA AND K.CD = M.KYAKU" &
                " WHERE M.KAISYA = :KAISYA AND M.JAN = :JAN AND M.BGYO = 0 AND M.DELDATE = 0 AND (:ALL = 1 OR M.TENPO = :TENPO)" &
                " ORDER BY M.DDATE DESC, M.DENP DESC", "KAISYA", CInt(CommDB.Xml初期設定.Xml会社), "JAN", lngJAN,
                "ALL", If(intSyoriTenpo = 99999, 1, 0), "TENPO", intMyTenpo))
        End Sub
    End Class
End Namespace
