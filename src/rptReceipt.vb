Option Strict Off
Option Explicit On

Imports GrapeCity.ActiveReports.SectionReportModel

''' <summary>
''' 領収証(印刷様式 x1・x2、クイック印刷の領収証)：伝票ごとに1枚、宛名・金額・日付と顧客区分の名称(SNAME1～3_NM)
''' </summary>
Public Class rptReceipt
    Inherits rptSlipBase

    Public Sub New()
        ' With no detail band, each slip prints only its header and footer, under a fixed title,
        ' 10 inches wide.
        MyBase.New("領 収 証", False, 10.0F)
        Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Landscape
        ' The sentence and the three names share the line at 1.0 inch. The last box ends at 8.4 +
        ' 1.6 = 10.0, the full print width.
        GroupFooter1.Controls.AddRange(New ARControl() {
            New Label With {.Text = "上記正に領収いたしました。  但し お品代として", .Left = 0, .Top = 1.0F, .Width = 5.0F, .Height = 0.2F, .Style = C_STYLE},
            fncText("SNAME1_NM", 5.2F, 1.0F, 1.5F, 0.2F, C_STYLE), fncText("SNAME2_NM", 6.8F, 1.0F, 1.5F, 0.2F, C_STYLE),
            fncText("SNAME3_NM", 8.4F, 1.0F, 1.6F, 0.2F, C_STYLE)})
    End Sub

End Class
