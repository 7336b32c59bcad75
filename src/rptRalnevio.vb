Option Strict Off
Option Explicit On

''' <summary>
''' 売上伝票(印刷様式 x5)：伝票ごとの明細と合計、税率別の内訳
''' </summary>
Public Class rptRalnevio
    Inherits rptSlipBase

    Public Sub New()
        ' Fixed title, details shown, 7.4 inches wide; grouping stays on DENP.
        MyBase.New("売 上 伝 票", True, 7.4F)
    End Sub

End Class
