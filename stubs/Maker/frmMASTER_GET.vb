' Stand-in for the maker's frmMASTER_GET dialog: the master search.
Imports Oracle.DataAccess.Client

Namespace frmMASTER_GET
    Public Class mfrmMASTER_GET
        Inherits Form

        Public mcnnMate As OracleConnection
        Public mobjCmn As clsCommDB.mclsCommDB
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
    End Class
End Namespace
