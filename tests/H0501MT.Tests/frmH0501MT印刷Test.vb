Imports System.Text.RegularExpressions
Imports Xunit

''' <summary>Printing from the sales-slip screen: preview, quick print, 印刷ｸﾘｱ and the print tables.</summary>
Public Class frmH0501MT印刷Test
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new instance of this class for each test, so every test gets its own form,
    ''' and Dispose closes it again after that test.
    ''' </summary>
    Private ReadOnly frm As frmH0501MT = TestForm.Open()
    ''' <summary>The PDFs the printer queue has written before.</summary>
    Private ReadOnly mlstPDF As New List(Of String)(IO.Directory.GetFiles(IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "PDF")))

    Public Sub Dispose() Implements IDisposable.Dispose
        TestForm.Close(frm)
    End Sub

    ''' <summary>Saves a slip of a product line with the print box checked (waiting for print).</summary>
    Private Sub subSave(intDenp As Integer)
        ' Checking the print box before saving is what leaves the slip waiting, which fncWaiting
        ' and the F9 table later look for.
        frm.chkPrint.Checked = True
        TestForm.Header(frm, 1, 1, 1001, Today.ToString("yyyyMMdd"), intDenp)
        TestForm.Cell(frm, 0, "JAN", "4901234567900")
        TestForm.Key(frm, 12)
    End Sub

    Private Function fncWaiting(intDenp As Integer) As Boolean
        ' A slip counts as waiting while URTZT holds an undeleted row of it with DATA13 = 1;
        ' printing or the clear must remove that state.
        Return TestForm.Query("SELECT * FROM URTZT WHERE DKUBN = 0 AND DATA13 = 1 AND DELDATE = 0 AND DENP = " & intDenp.ToString()).Rows.Count > 0
    End Function

    ''' <summary>The text of the next PDF the printer queue writes.</summary>
    Private Function fncPrintedText() As String
        Dim strDir As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "PDF")
        ' Polls 60 times at 500 ms, so about 30 seconds, for a file that is not in mlstPDF.
        For i = 1 To 60
            Dim strFile As String = IO.Directory.GetFiles(strDir).FirstOrDefault(Function(f) Not mlstPDF.Contains(f))
            ' An empty file is still being created, so only a file with some length counts.
            If strFile IsNot Nothing AndAlso New IO.FileInfo(strFile).Length > 0 Then
                Threading.Thread.Sleep(500)                  ' the writer finishes the file
                ' Recording the file means the next call waits for a newer PDF instead of
                ' returning this one again.
                mlstPDF.Add(strFile)
                ' With "-" pdftotext writes the text to standard output; the quotes keep a path
                ' with spaces as one argument.
                Using p = Process.Start(New ProcessStartInfo("pdftotext", """" & strFile & """ -") With {.UseShellExecute = False, .RedirectStandardOutput = True})
                    Return p.StandardOutput.ReadToEnd()
                End Using
            End If
            Threading.Thread.Sleep(500)
        Next
        ' On timeout the empty text makes the callers' Assert.Contains or Assert.Matches fail.
        Return ""
    End Function

    ''' <summary>The print table of the waiting slips, as F9 builds it.</summary>
    Private Function fncPrintTable() As DataTable
        Dim dtb As New DataTable
        ' The range runs from a month back to three months ahead as yyyyMMdd integers, so today's
        ' slips fall inside; for example 20261205 gives 20261105 to 20270305.
        Dim strSQL As String = CStr(TestForm.Run(frm, "fncMakePrintSQL", CInt(Today.AddMonths(-1).ToString("yyyyMMdd")), CInt(Today.AddMonths(3).ToString("yyyyMMdd"))))
        ' The test fails unless the call returns a positive value.
        Assert.True(gobjURTZ.FncSQL_DataTable_EXEC(strSQL, dtb) > 0)
        Return dtb
    End Function

    ''' <summary>F9: previews the waiting slips in the print mode and prints them from the preview.</summary>
    Private Function fncPrint(intMode As Integer) As GrapeCity.ActiveReports.Viewer.Win.Viewer
        Dim frmView As frmViewH0501 = Nothing
        Dim viewer As GrapeCity.ActiveReports.Viewer.Win.Viewer = Nothing
        TestForm.Dialog(Of frmViewH0501)(Sub() TestForm.Key(frm, 9),
            Sub(dlg)
                frmView = dlg
                ' The existing comment marks F10 as the receipt, so mode 1 presses it in the
                ' preview before printing.
                If intMode = 1 Then TestForm.Run(dlg, "frmVieW_KeyDown", dlg, New KeyEventArgs(Keys.F10))    ' the receipt
                ' Only one of the two viewers is shown at a time, so the visible one holds the
                ' rendered document the test checks.
                viewer = If(dlg.Viewer1.Visible, dlg.Viewer1, dlg.Viewer2)
                TestForm.Dialog(Of Form)(Sub() TestForm.Run(dlg, "frmVieW_KeyDown", dlg, New KeyEventArgs(Keys.F9)),
                    Sub(f)
                        ' Only the dialog titled "Print" is confirmed, by clicking its OK button.
                        If f.Text = "Print" Then f.Controls.OfType(Of Button)().First(Function(b) b.Text = "OK").PerformClick()
                    End Sub)
            End Sub)
        frmView.Dispose()                                    ' the next preview is built for its own mode
        Return viewer
    End Function

    <Theory>
    <InlineData(0, "売上伝票", 1, True)>
    <InlineData(1, "上記正に領収いたしました", 1, True)>
    <InlineData(3, "請求書(控)", 3, True)>
    <InlineData(4, "納品書", 1, False)>
    <InlineData(5, "売上伝票", 1, False)>
    <InlineData(6, "入力担当", 3, False)>
    <InlineData(7, "税込対象額", 3, False)>
    Public Sub 印刷_待ちの伝票を様式の帳票でプレビューし印刷して印刷済にする(intMode As Integer, strText As String, intPages As Integer, blnLandscape As Boolean)
        ' Clearing all earlier waiting slips first keeps the page count and printed text down to
        ' this one slip.
        TestForm.Messages(Sub() TestForm.Key(frm, 15), DialogResult.Yes)        ' only this slip waits
        gintPrintMode = intMode
        ' Each case saves its own slip number, 610 plus the mode, so mode 3 saves slip 613 and
        ' cases do not see each other's slips.
        subSave(610 + intMode)
        Dim viewer = fncPrint(intMode)

        Assert.Equal(intPages, viewer.Document.Pages.Count)
        Assert.Equal(blnLandscape, viewer.Document.Printer.Landscape)
        ' pdftotext breaks lines and spreads letters with spaces, so all whitespace is removed
        ' before matching.
        Dim strPrinted As String = Regex.Replace(fncPrintedText(), "\s", "")
        Assert.Contains(strText, strPrinted)                 ' the layout
        Assert.Contains((610 + intMode).ToString(), strPrinted)
        ' Printing from the preview must also take the slip out of the waiting state.
        Assert.False(fncWaiting(610 + intMode))
    End Sub

    <Theory>
    <InlineData(4)>
    <InlineData(0)>
    Public Sub 印刷_小計値引の伝票は明細を按分後の金額で印字する(intMode As Integer)
        TestForm.Messages(Sub() TestForm.Key(frm, 15), DialogResult.Yes)        ' only this slip waits
        gintPrintMode = intMode
        frm.chkPrint.Checked = True
        TestForm.Header(frm, 1, 1, 1002, Today.ToString("yyyyMMdd"), 620 + intMode)
        TestForm.Cell(frm, 0, "JAN", "4901234567931")      ' 300
        TestForm.Cell(frm, 1, "JAN", "4901234567917")      ' 150
        ' 90 is split 300:150, so 60 and 30, leaving 240 and 120.
        frm.txt小計値引.Text = "90"                          ' shares 60 and 30
        ' Setting Text raises no focus event, so the handler that spreads the discount is called
        ' directly.
        TestForm.Run(frm, "txt小計値引_LostFocus", frm.txt小計値引, EventArgs.Empty)
        TestForm.Key(frm, 12)
        ' The "?" in the pattern makes the unit character optional, so one check fits the layouts
        ' of both modes.
        fncPrint(intMode)

        ' 240 and 120, name, quantity, unit price and amount: the slip's 360 before tax
        Assert.Matches("洗剤1個?240240ノート1冊?120120", Regex.Replace(fncPrintedText(), "\s", ""))
    End Sub

    <Fact>
    Public Sub 即時印刷_登録と同時にPDFの待ち行列へ印刷する()
        ' In mode 14, saving alone prints the slip, with no F9 preview.
        gintPrintMode = 14
        subSave(602)

        Assert.Contains("602", Regex.Replace(fncPrintedText(), "\s", ""))
    End Sub

    <Fact>
    Public Sub 印刷クリア_待ちの伝票を印刷対象外にする()
        subSave(603)
        Assert.True(fncWaiting(603))

        ' Key 15 answered Yes is the clear; Assert.Single then requires that Messages returns
        ' exactly one entry.
        Dim lst = TestForm.Messages(Sub() TestForm.Key(frm, 15), DialogResult.Yes)

        Assert.Single(lst)
        Assert.False(fncWaiting(603))
    End Sub

    <Fact>
    Public Sub 印刷表_請求書と納品書は伝票ごとに3部を順に並べる()
        subSave(604)
        ' Each slip becomes three rows in a fixed order, and DENP_TYPE 0, 1 and 2 numbers the
        ' copies.
        Dim dtbBill = CType(TestForm.Run(frm, "gdtbPrintToBill", fncPrintTable()), DataTable)
        Dim rows = dtbBill.Select("DENP = 604")
        Assert.Equal({"請求書", "納品書", "請求書(控)"}, rows.Select(Function(r) CStr(r("TITLE"))).ToArray())
        Assert.Equal({0, 1, 2}, rows.Select(Function(r) CInt(r("DENP_TYPE"))).ToArray())

        ' The delivery-slip layout has its own titles, and each copy repeats the same sale type
        ' and staff name.
        Dim dtbNorretra = CType(TestForm.Run(frm, "gdtbPrintToNorretra", fncPrintTable()), DataTable)
        rows = dtbNorretra.Select("DENP = 604")
        Assert.Equal({"納  品  書", "納  品  書（控）", "受  領  書"}, rows.Select(Function(r) CStr(r("TITLE"))).ToArray())
        Assert.All(rows, Sub(r) Assert.Equal("掛売", CStr(r("KUBN_NM"))))
        Assert.All(rows, Sub(r) Assert.Equal("佐藤 一郎", CStr(r("TANTO_INI_NM"))))
    End Sub

    <Fact>
    Public Sub 印刷表_Fenviriaはその他名871ごとに1部と税率の行を作る()
        subSave(605)
        Dim dtbTax As New DataTable
        Dim dtbOut As New DataTable
        Dim dtbPrint = fncPrintTable()
        ' The columns are declared before the fill, so the tax query lands in Int32 and Decimal
        ' columns, and any amount the query leaves unset starts at 0.
        dtbTax.Columns.Add("KUBN", GetType(Int32))
        For Each strCol In {"DDATE", "DENP", "TAXRATE"}
            dtbTax.Columns.Add(strCol, GetType(Int32))
        Next
        For Each strCol In {"STaxedAmount", "UTaxedAmount", "STax", "UTax", "HTaxedAmount"}
            dtbTax.Columns.Add(strCol, GetType(Decimal)).DefaultValue = 0
        Next
        gobjURTZ.FncSQL_DataTable_EXEC(CStr(TestForm.Run(frm, "fncMakePrintTaxSQL", CInt(Today.AddMonths(-1).ToString("yyyyMMdd")), CInt(Today.AddMonths(3).ToString("yyyyMMdd")))), dtbTax)

        Assert.True(CBool(TestForm.Run(frm, "gdtbPrintToFenviria", dtbPrint, dtbTax, dtbOut)))

        Dim rows = dtbOut.Select("DENP = 605")
        ' Each copy's page-break key is company, shop, customer, date and slip, then the copy
        ' number; for example 1_1_山田商店_20261205_605_2 is the second of the three.
        Dim strKey As String = "1_1_山田商店_" & Today.ToString("yyyyMMdd") & "_605_"
        Assert.Equal({strKey & "1", strKey & "2", strKey & "3"}, rows.Select(Function(r) CStr(r("PAGE_BREAK_CD"))).ToArray())
        Assert.Equal("( 10%税込対象額" & Environment.NewLine, CStr(rows(0)("TAXRATE_TEXT")))
        Assert.Equal("様", CStr(rows(0)("KEISYOU")))
    End Sub

    <Fact>
    Public Sub 印刷表_領収証の顧客区分名()
        subSave(606)
        Dim dtb = fncPrintTable()
        ' SetSNAME_NM writes the three name columns into the given table in place.
        TestForm.Run(frm, "SetSNAME_NM", dtb)
        Dim row = dtb.Select("DENP = 606")(0)
        Assert.Equal({"現金", "一般", "締め日 月末"}, {CStr(row("SNAME1_NM")), CStr(row("SNAME2_NM")), CStr(row("SNAME3_NM"))})
    End Sub

End Class
