Option Strict Off
Option Explicit On

Imports GrapeCity.ActiveReports.SectionReportModel

''' <summary>
''' 納品書(印刷様式 x7)：その他名 871 の各行を1部(PAGE_BREAK_CD・TITLE)とし、敬称・税率の記号と説明、
''' 税率別の対象額(TAXRATE_TEXT・TAXRATE_VALUE)、店舗の画像(IMAGE_FILE)を印字する
''' </summary>
Public Class rptFenviria
    Inherits rptSlipBase

    Public Sub New()
        ' A blank title prints the TITLE column; the body is 7.4 inches wide on a portrait page.
        MyBase.New("", True, 7.4F)
        ' Pages break on PAGE_BREAK_CD. mstrGroupKey stays blank, so the base DataInitialize
        ' leaves this DataField in place.
        GroupHeader1.DataField = "PAGE_BREAK_CD"
        GroupHeader1.Controls.AddRange(New ARControl() {
            fncText("KEISYOU", 3.6F, 0, 0.5F, 0.3F, "font-family: ＭＳ 明朝; font-size: 13pt"),
            New Picture With {.DataField = "IMAGE_FILE", .Left = 3.0F, .Top = 0.4F, .Width = 1.2F, .Height = 1.0F}})
        Detail.Controls.Add(fncText("MARK", 0, 0.03F, 0.15F, 0.2F, C_STYLE))
        ' Controls(0) is the item-name box, the first detail control the base adds. Shifting it
        ' 0.15 inch leaves room for MARK at the left edge.
        Detail.Controls(0).Left = 0.15F
        ' Tall enough for SETUMEI at 1.3 inch plus its 0.2-inch height.
        GroupFooter1.Height = 1.6F
        GroupFooter1.Controls.AddRange(New ARControl() {
            fncText("TAXRATE_TEXT", 3.7F, 0.8F, 1.8F, 0.8F, C_STYLE), fncText("TAXRATE_VALUE", 5.5F, 0.8F, 1.9F, 0.8F, C_STYLE_RIGHT),
            fncText("SETUMEI", 0, 1.3F, 3.6F, 0.2F, C_STYLE)})
        ' OfType picks every text box in the footer, including the base's MEMO1, S_NEBK and
        ' totals, not only the ones added here.
        For Each txt In GroupFooter1.Controls.OfType(Of TextBox)()
            txt.MultiLine = True
        Next
    End Sub

End Class
