' Stand-in for the maker's frmDENP_GET dialog: the search of the saved slips of the store and kind
' (gintIn区分, gintIn店舗), newest first; the pick is returned in gblnOutFlag and gintOut*/glngOut*.
Imports Oracle.DataAccess.Client

Namespace frmDENP_GET
    Public Class mFrmDENP_GET
        Inherits Form

        Public mcnnMate As OracleConnection
        Public gobjCommDB As clsCommDB.mclsCommDB
        Public gdtbTENPO As DataTable
        Public gdtbTANTO As DataTable
        Public gdtbBUMON As DataTable
        Public gintInMode As Integer
        Public gintInDenpNo As Integer
        Public gintInIKaisya As Integer
        Public gintIn区分 As Integer
        Public gintIn処理日付 As Integer
        Public gintIn伝票日付 As Integer
        Public gintIn店舗 As Integer
        Public glngIn担当者 As Long
        Public gintIn伝票番号 As Integer
        Public glngIn顧客 As Long
        Public gblnOutFlag As Boolean
        Public gintOut区分 As Integer
        Public gintOut伝票日付 As Integer
        Public gintOut店舗 As Integer
        Public gintOut伝票番号 As Integer
        Public glngOut顧客 As Long
        Public gintOutレジ番号 As Integer

        Private ReadOnly mobjList As PickList

        Public Sub New()
            mobjList = New PickList(Me, "伝票検索", Sub(row)
                                                    gblnOutFlag = True
                                                    gintOut区分 = DB.Int(row("区分"))
                                                    gintOut伝票日付 = DB.Int(row("伝票日付"))
                                                    gintOut店舗 = DB.Int(row("店舗"))
                                                    gintOut伝票番号 = DB.Int(row("伝票番号"))
                                                    glngOut顧客 = DB.Lng(row("顧客"))
                                                    gintOutレジ番号 = DB.Int(row("レジ"))
                                                End Sub)
        End Sub

        Protected Overrides Sub OnVisibleChanged(e As EventArgs)
            MyBase.OnVisibleChanged(e)
            If Not Visible Then Return
            gblnOutFlag = False
            mobjList.Bind(DB.Table(mcnnMate, "SELECT T.KUBN AS 区分, T.DDATE AS 伝票日付, T.DENP AS 伝票番号, T.TENPO AS 店舗, T.REGNO AS レジ," &
                " T.CCD AS 顧客, COALESCE(K.NM, '') AS 顧客名, T.DATA3 AS 合計, T.MEMO1 AS 備考 FROM URTZT T" &
                " LEFT JOIN KMF K ON K.KAISYA = T.KAISYA AND K.CD = T.KYAKU" &
                " WHERE T.KAISYA = :KAISYA AND T.KUBN = :KUBN AND T.TENPO = :TENPO AND T.DKUBN = 0 AND T.DELDATE = 0" &
                " ORDER BY T.DDATE DESC, T.DENP DESC", "KAISYA", gintInIKaisya, "KUBN", gintIn区分, "TENPO", gintIn店舗))
        End Sub
    End Class
End Namespace
