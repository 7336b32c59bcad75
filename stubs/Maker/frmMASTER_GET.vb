' Stand-in for the maker's frmMASTER_GET dialog: the master search. mintInMaster picks the master
' (clsSETMF.enmSet_Master), the range condition 1 narrows the codes; the pick is returned in
' mblnOutFlag, mlngOutCD and mstrOutNM. One instance is shown again and again.
Imports Oracle.DataAccess.Client

Namespace frmMASTER_GET
    Public Class mfrmMASTER_GET
        Inherits Form

        Public mcnnMate As OracleConnection
        Public mobjCmn As clsCommDB.mclsCommDB
        ''' <summary>1: the list of the master is in name order (03 store, 05 department, 14 staff,
        ''' 22 customer, 1303 customer layer).</summary>
        Public intDispSort_03 As Integer
        Public intDispSort_04 As Integer
        Public intDispSort_05 As Integer
        Public intDispSort_06 As Integer
        Public intDispSort_07 As Integer
        Public intDispSort_08 As Integer
        Public intDispSort_09 As Integer
        Public intDispSort_10 As Integer
        Public intDispSort_14 As Integer
        Public intDispSort_22 As Integer
        Public intDispSort_23 As Integer
        Public intDispSort_1303 As Integer
        Public intDispSort_1306 As Integer
        Public intDispSort_1308 As Integer
        Public mblnInCond1_Flag As Boolean
        Public mstrInCond1_Name As String
        Public mlngInCond1_From As Long
        Public mlngInCond1_To As Long
        Public mblnInCond2_Flag As Boolean
        Public mstrInCond2_Name As String
        Public mlngInCond2_From As Long
        Public mlngInCond2_To As Long
        Public mintInMaster As Integer
        Public mintInMasterSub As Integer
        Public mintInKaisya As Integer
        Public mblnOutFlag As Boolean
        Public mlngOutCD As Long
        Public mstrOutNM As String = ""

        Private ReadOnly mobjList As PickList

        Public Sub New()
            mobjList = New PickList(Me, "マスター検索", Sub(row)
                                                        mblnOutFlag = True
                                                        mlngOutCD = DB.Lng(row("コード"))
                                                        mstrOutNM = DB.Str(row("名称"))
                                                    End Sub)
        End Sub

        Protected Overrides Sub OnVisibleChanged(e As EventArgs)
            MyBase.OnVisibleChanged(e)
            If Not Visible Then Return
            mblnOutFlag = False
            Dim strTitle As String = "", strSQL As String = "", intSort As Integer
            Select Case mintInMaster
                Case clsSETMF.enmSet_Master.Tenpo
                    strTitle = "店舗" : intSort = intDispSort_03
                    strSQL = "SELECT CD AS コード, NM AS 名称 FROM TENPO WHERE KAISYA = :KAISYA AND DELDATE = 0"
                Case clsSETMF.enmSet_Master.Bumon
                    strTitle = "部門" : intSort = intDispSort_05
                    strSQL = "SELECT CD AS コード, NM AS 名称 FROM BUMON WHERE KAISYA = :KAISYA AND DELDATE = 0"
                Case clsSETMF.enmSet_Master.Kyakusou
                    strTitle = "客層" : intSort = intDispSort_1303
                    strSQL = "SELECT SUB AS コード, NM AS 名称 FROM SNAME WHERE KAISYA = :KAISYA AND MAIN = " & mintInMasterSub.ToString()
                Case clsSETMF.enmSet_Master.Tanto
                    strTitle = "担当者" : intSort = intDispSort_14
                    strSQL = "SELECT CD AS コード, NM AS 名称 FROM TANTO WHERE KAISYA = :KAISYA AND DELDATE = 0"
                Case clsSETMF.enmSet_Master.Kyaku
                    strTitle = "顧客" : intSort = intDispSort_22
                    strSQL = "SELECT CCD AS コード, NM AS 名称 FROM KMF WHERE KAISYA = :KAISYA AND DELDATE = 0"
                Case Else
                    strTitle = "マスター" : strSQL = "SELECT 0 AS コード, '' AS 名称 WHERE :KAISYA < 0"
            End Select
            Dim prms As New List(Of Object) From {"KAISYA", mintInKaisya}
            If mblnInCond1_Flag Then
                strSQL = "SELECT * FROM (" & strSQL & ") M WHERE コード BETWEEN :CDFROM AND :CDTO"
                prms.AddRange({"CDFROM", mlngInCond1_From, "CDTO", mlngInCond1_To})
            End If
            mobjList.Bind(DB.Table(mcnnMate, strSQL & If(intSort = 1, " ORDER BY 名称", " ORDER BY コード"), prms.ToArray()))
            Text = strTitle & " 検索"
        End Sub
    End Class
End Namespace
