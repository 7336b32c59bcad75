Option Strict Off
Option Explicit On

''' <summary>
''' 売上伝票(印刷様式 x0・x1)：伝票ごとの明細と合計、税率別の内訳(横向き)
''' </summary>
Public Class rptURTZ
    Inherits rptSlipBase

    Public Sub New()
        ' Same layout as rptRalnevio, but 10 inches wide on a landscape page.
        MyBase.New("売 上 伝 票", True, 10.0F)
        Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Landscape
    End Sub

End Class
