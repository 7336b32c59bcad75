' Stand-in for the maker's frmSYOHN_SELECT dialog: the product search of the store; the pick is
' returned in mblnOutFlag and mudtOutSYOHN(0).
Namespace frmSYOHN_SELECT
    Public Class mFrmSYOHN_SELECT
        Inherits Form

        Public Structure OutData
            Public lngCD As Long
        End Structure

        Public CommDB As clsCommDB.mclsCommDB
        Public mintInKaisya As Integer
        Public mintInTENPO As Integer
        Public mblnMultiSelect As Boolean
        Public mbln初期表示 As Boolean
        Public mintSyohnTenpoLock As Integer
        Public mblnOutFlag As Boolean
        Public mudtOutSYOHN(0) As OutData

        Private ReadOnly mobjList As PickList

        Public Sub New()
            mobjList = New PickList(Me, "商品検索", Sub(row)
                                                    mblnOutFlag = True
                                                    mudtOutSYOHN(0).lngCD = DB.Lng(row("商品コード"))
                                                End Sub)
        End Sub

        Protected Overrides Sub OnLoad(e As EventArgs)
            MyBase.OnLoad(e)
            mobjList.Bind(DB.Table(CommDB.mcnnMate, "SELECT CD AS 商品コード, NM AS 商品名, UKIN AS 売価, UKINS AS 税込売価 FROM SYOHN" &
                " WHERE KAISYA = :KAISYA AND TENPO = :TENPO AND DELDATE = 0 ORDER BY CD",
                "KAISYA", mintInKaisya, "TENPO", If(mintSyohnTenpoLock = 1, 0, mintInTENPO)))
        End Sub
    End Class
End Namespace
