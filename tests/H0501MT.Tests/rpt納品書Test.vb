Imports Xunit

Public Class rpt納品書Test

    <Fact>
    Public Sub 伝票ごとに改ページし1ページ10行で印字する()
        TestDb.Open()
        Assert.Equal("", fncInitDB())
        subMF_Index_Get_TANI(Nothing)
        Dim dtb As New DataTable
        ' Every numeric column is typed Decimal.
        For Each strCol In {"DENP", "FLG_NM", "KOSU", "TANI", "URKIN_N", "URKEI_N", "DDATE", "TURIAGE", "TAX", "UTIZEI"}
            dtb.Columns.Add(strCol, GetType(Decimal))
        Next
        For Each strCol In {"BUMON_NM", "JAN_NM", "MEMO1"}
            dtb.Columns.Add(strCol, GetType(String))
        Next
        For i = 1 To 15                                    ' slip 1: 12 lines, slip 2: 3 lines
            ' Rows 1 to 12 belong to slip 1 and rows 13 to 15 to slip 2.
            dtb.Rows.Add(If(i <= 12, 1, 2), 1, 1, 3, 100, 100, 20261201, 1000, 0, 0, "", "ノート", "")
        Next
        gdtbPrint = dtb
        Try
            Dim rpt As New rpt納品書(True)
            rpt.DataSource = gdtbPrint
            rpt.Run()

            ' The 12 lines of slip 1 take two pages, 10 and then 2, and slip 2 starts a third
            ' page.
            Assert.Equal(3, rpt.Document.Pages.Count)      ' 10 + 2 lines of slip 1, then slip 2
        Finally
            ' The global is reset so later tests do not print this table.
            gdtbPrint = Nothing
        End Try
    End Sub

End Class
