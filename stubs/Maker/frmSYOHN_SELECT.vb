' Stand-in for the maker's frmSYOHN_SELECT dialog: the product search.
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
    End Class
End Namespace
