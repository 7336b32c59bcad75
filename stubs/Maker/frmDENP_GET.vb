' Stand-in for the maker's frmDENP_GET dialog: the search of saved slips.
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
    End Class
End Namespace
