Option Strict Off
Option Explicit On

''' <summary>
''' 請求書(印刷様式 x3)：伝票ごとに 請求書・納品書・請求書(控) の3枚(DENP_TYPE・TITLE)、印刷店舗の名称(横向き)
''' </summary>
Public Class rptBill
    Inherits rptSlipBase

    ''' <summary>印刷する店舗</summary>
    Public Tenpo As Integer

    Public Sub New()
        ' A blank title makes the base print the TITLE column. Details are printed and the body is
        ' 10 inches wide.
        MyBase.New("", True, 10.0F)
        ' Landscape, so the 10-inch print width fits across the page.
        Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Landscape
        ' Groups by slip number plus DENP_TYPE, e.g. "101_1" and "101_2", so each copy of a slip
        ' starts its own page and page count. Converting to strings first keeps + a concatenation
        ' rather than a sum.
        mstrGroupKey = "Convert(DENP, 'System.String') + '_' + Convert(DENP_TYPE, 'System.String')"
    End Sub

    ''' <summary>
    ''' Adds the store-name label when data is initialized, so Tenpo must be set before the report
    ''' runs.
    ''' </summary>
    Private Sub rptBill_DataInitialize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.DataInitialize
        PageHeader.Controls.Add(New GrapeCity.ActiveReports.SectionReportModel.Label With {
            .Text = fncGetNM_MyTable(gdtbTENPO, Tenpo), .Left = 0, .Top = 0.1F, .Width = 3.0F, .Height = 0.2F, .Style = C_STYLE})
    End Sub

End Class
