' Stand-in for the maker's Frm顧客売上履歴 dialog: the sales history of a customer from the saved
' slips, of the store intMyTenpo (of every store at the head office, intSyoriTenpo 99999).
Namespace Frm顧客売上履歴
    Public Class mFrm顧客売上履歴
        Inherits Form

        Public CommDB As clsCommDB.mclsCommDB
        Public lngCCD As Long
        Public intSyohnTenpoLock As Integer
        Public intSyoriTenpo As Integer
        Public intMyTenpo As Integer

        Private ReadOnly mobjList As New PickList(Me, "顧客売上履歴", Nothing)

        Protected Overrides Sub OnLoad(e As EventArgs)
            MyBase.OnLoad(e)
            Text = "顧客売上履歴  " & lngCCD.ToString()
            mobjList.Bind(DB.Table(CommDB.mcnnMate, "SELECT M.DDATE AS 伝票日付, M.DENP AS 伝票番号, M.TENPO AS 店舗, M.JAN AS 商品コード," &
                " COALESCE(S.NM, '') AS 商品名, M.KOSU AS 数量, M.URKIN AS 売上単価, M.URKEI AS 売上金額 FROM URTZM M" &
                " LEFT JOIN SYOHN S ON S.KAISYA = M.KAISYA AND S.TENPO = CASE WHEN :LOCK = 1 THEN 0 ELSE M.TENPO END AND S.CD = M.JAN" &
                " WHERE M.KAISYA = :KAISYA AND M.CCD = :CCD AND M.BGYO = 0 AND M.DELDATE = 0 AND (:ALL = 1 OR M.TENPO = :TENPO)" &
                " ORDER BY M.DDATE DESC, M.DENP DESC, M.GYO", "KAISYA", CInt(CommDB.Xml初期設定.Xml会社), "CCD", lngCCD, "LOCK", intSyohnTenpoLock,
                "ALL", If(intSyoriTenpo = 99999, 1, 0), "TENPO", intMyTenpo))
        End Sub
    End Class
End Namespace
