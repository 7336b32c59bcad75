' Builds and previews slip reports for one store, one terminal and one date range. fncMakePrintSQL
' and fncMakePrintTaxSQL build a slip-line query and a per-slip, per-tax-rate summary query.
' fncPrint runs both into data tables, reshapes the lines for the chosen layout, runs the matching
' report and shows it in frmViewH0501. The three gdtbPrintTo helpers make one copy of every line
' per document title, so each slip prints once per copy type. fncMakePrintSQL also stores the
' store in mintPrintTenpo, which the bill layout reads, so it must run before fncPrint.
' fncUpdatePrintFlg then marks the slips as printed through the shared gobjURTZ.
Option Explicit On

Imports System.IO
Imports System.Text
Imports H0501MT.modH0501MT

Partial Public Class frmH0501MT
    Inherits System.Windows.Forms.Form

#Region "印刷処理"
    ''' <summary>印刷処理実行</summary>
    ''' <param name="strSQL">印刷するデータを取得するSQL</param>
    ''' <returns>True=成功, False=失敗</returns>
    ''' <remarks></remarks>
    Private Function fncPrint(ByVal strSQL As String, ByVal TaxSql As String) As Boolean
        ' Holds the result of FncSQL_DataTable_EXEC: zero is treated as "no slips" and a negative
        ' value as failure.
        Dim lngRes As Integer = -1
        Dim stTaxData As DataTable
        Dim strErrorMsg As String = ""

        Me.Cursor = Cursors.WaitCursor

        Me.CntFP.mcntFPstrMsg = " 印刷データ収集中・・・"
        Me.CntFP.cntsubFP_Disp(FPDISP.MSG_ONLY)
        Me.CntFP.Refresh()

        ' The bar runs from 0 to 100. It is set to 30 once both queries have run and to 100 once
        ' the reports are built.
        Me.CntFP.mcntFPintPbar(0) = 100
        Me.CntFP.mcntFPintPbar(1) = 0
        '--------------------------------------------------
        ' データの取得処理
        '--------------------------------------------------
        If gdtbPrint Is Nothing Then
            ' The slip table is kept in a shared field and created only on first use. Later
            ' branches may replace it with a reshaped table.
            gdtbPrint = New DataTable
        End If

        ' Fills gdtbPrint with the slip lines. Zero rows shows an information message and a
        ' negative result stops without one; both return False before the tax query runs.
        lngRes = gobjURTZ.FncSQL_DataTable_EXEC(strSQL, gdtbPrint)
        If lngRes = 0 Then
            strErrorMsg = "印刷する伝票はありません。"
            MessageBox.Show(strErrorMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Information)

            Return False
        ElseIf lngRes < 0 Then
            Return False
        End If
        ' Only a negative result aborts here, so a slip with no tax-summary rows still prints; its
        ' per-rate lines just come out empty.
        stTaxData = Me.CreateSTaxDataTable
        If gobjURTZ.FncSQL_DataTable_EXEC(TaxSql, stTaxData) < 0 Then
            Return False
        End If
        Me.CntFP.mcntFPintPbar(1) = 30
        Me.CntFP.mcntFPstrMsg = " 印刷処理・・・"
        Me.CntFP.cntsubFP_Disp(FPDISP.PROGREBAR)

        '--------------------------------------------------
        ' リストの印刷
        '--------------------------------------------------
        If gintPrintMode Mod 10 < 2 Then
            '請求書・納品書一括印刷
            Dim ActReportObj As New rptURTZ
            ' The report receives the tax summary separately from its data source so it can print
            ' the per-rate totals for each slip.
            ActReportObj.STaxDt = stTaxData
            ActReportObj.DataSource = gdtbPrint
            ' Orientation is set before Run so that pages are laid out in landscape.
            ActReportObj.Document.Printer.Landscape = True
            ActReportObj.Run()
            frmViewH0501.Viewer1.Document = ActReportObj.Document
        End If

        If gintPrintMode Mod 10 > 0 Then
            'フォームビューア表示（プレビューまたは直接印刷）
            If gintPrintMode Mod 10 = 3 Then
                ' After this line the shared gdtbPrint holds three sorted copies of every line,
                ' one per bill title, in place of the query result.
                gdtbPrint = Me.gdtbPrintToBill(gdtbPrint)
                Dim ActReportObj As New rptBill
                ' mintPrintTenpo was set from the store box when the print SQL was built.
                ActReportObj.Tenpo = Me.mintPrintTenpo
                ActReportObj.DataSource = gdtbPrint
                ActReportObj.Document.Printer.Landscape = True
                ActReportObj.Run()
                frmViewH0501.Viewer1.Document = ActReportObj.Document
            ElseIf gintPrintMode Mod 10 = 4 Then
                ' The same data is rendered twice, with True and then False, and the second render
                ' is stamped onto the first page by page. The loop counts the first document's
                ' pages and reads the second's by the same index, so the second must produce at
                ' least as many pages.
                Dim ActReportObj As New rpt納品書(True)
                ActReportObj.DataSource = gdtbPrint
                ActReportObj.Run()
                Dim ActReportObj2 As New rpt納品書(False)
                ' The larger top margin pushes the second render's content down, so after the
                ' overlay it sits lower on the same sheet.
                ActReportObj2.PageSettings.Margins.Top = 6.1

                ActReportObj2.DataSource = gdtbPrint
                ActReportObj2.Run()
                Dim intI As Integer
                For intI = 0 To ActReportObj.Document.Pages.Count - 1 Step 1
                    ActReportObj.Document.Pages(intI).Overlay(ActReportObj2.Document.Pages(intI))
                Next
                frmViewH0501.Viewer1.Document = ActReportObj.Document
            ElseIf gintPrintMode Mod 10 = 5 Then
                Dim ActReportObj As New rptRalnevio
                ActReportObj.STaxDt = stTaxData
                ActReportObj.DataSource = gdtbPrint
                ActReportObj.Run()
                frmViewH0501.Viewer1.Document = ActReportObj.Document
            ElseIf gintPrintMode Mod 10 = 6 Then
                ' Replaces gdtbPrint with three copies per line that carry delivery-note or
                ' receipt titles, a sales-type label and the staff code and name.
                gdtbPrint = Me.gdtbPrintToNorretra(gdtbPrint)
                Dim ActReportObj As New rptNorretra
                ActReportObj.STaxDt = stTaxData
                ActReportObj.DataSource = gdtbPrint
                ActReportObj.Run()
                frmViewH0501.Viewer1.Document = ActReportObj.Document
            ElseIf gintPrintMode Mod 10 = 7 Then

                ' The empty table is passed ByRef and receives merged rows. Unlike the other
                ' layouts, gdtbPrint itself is left unchanged.
                Dim stNewDataTable As New DataTable
                Dim stPrintReportData As DataTable

                stPrintReportData = stNewDataTable
                If gdtbPrintToFenviria(gdtbPrint, stTaxData, stPrintReportData) Then

                    Dim ActReportObj As New rptFenviria
                    ActReportObj.DataSource = stPrintReportData
                    ActReportObj.Run()

                    frmViewH0501.Viewer1.Document = ActReportObj.Document
                Else
                    ' The helper returns False only when the master entries that supply the copy
                    ' titles cannot be read.
                    MessageBox.Show("その他マスタが設定されていません。",
                        "データチェック", MessageBoxButtons.OK, MessageBoxIcon.Hand)

                    Return False

                End If
            Else

                SetSNAME_NM(gdtbPrint)

                Dim ActReportObj As New rptReceipt
                ActReportObj.STaxDt = stTaxData
                ActReportObj.DataSource = gdtbPrint
                ActReportObj.Document.Printer.Landscape = True
                ActReportObj.Run()

                ' The receipt is the only layout sent to Viewer2; every other report goes to
                ' Viewer1.
                frmViewH0501.Viewer2.Document = ActReportObj.Document
            End If

        End If

        Me.CntFP.mcntFPintPbar(1) = 100
        ' Reaching this point means every selected report has been built. Printing or cancelling
        ' is left to the viewer dialog.
        Me.CntFP.cntsubFP_Disp(FPDISP.PROGREBAR)

        '印刷実行----------------------------------------------------------
        If frmViewH0501.ShowDialog() = DialogResult.Yes Then

            '印刷OKの場合Trueを返す
            Return True
        Else
            ' Any dialog result other than Yes, including a plain close, counts as "not printed",
            ' even though the reports were built.
            Return False
        End If
    End Function

    ''' <summary>
    ''' 印刷情報テーブルを請求書用に編集
    ''' </summary>
    ''' <param name="src"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function gdtbPrintToBill(ByVal src As DataTable) As DataTable

        ' Query columns can come back read-only. TITLE is selected as a single-space placeholder,
        ' so it is made writable and widened to hold the real titles.
        src.Columns("DENP_TYPE").ReadOnly = False
        src.Columns("TITLE").ReadOnly = False
        src.Columns("TITLE").MaxLength = 256
        ' Clone copies the schema only. dst receives the final sorted rows, and bills collects the
        ' unsorted copies.
        Dim dst As DataTable = src.Clone


        '項目編集済の全帳票印字情報を保持する
        Dim bills As DataTable = src.Clone

        ' Each key is written into DENP_TYPE, and the sort below uses it to order the three copies
        ' of a slip.
        Dim dict As New Dictionary(Of Integer, String) From
        {
            {0, "請求書"},
            {1, "納品書"},
            {2, "請求書(控)"}
        }

        Dim DicBill As Dictionary(Of Integer, String) = dict
        ' The same source rows are overwritten on every pass, and ImportRow takes a snapshot each
        ' time. Two source lines therefore give six rows in bills, and src ends up holding the
        ' last title.
        For Each kvp As KeyValuePair(Of Integer, String) In DicBill
            For Each row As DataRow In src.Rows
                row.Item("DENP_TYPE") = kvp.Key
                row.Item("TITLE") = kvp.Value
                bills.ImportRow(row)
            Next
        Next

        Dim view As DataView = bills.DefaultView
        view.Sort = "KUBN,TENPO,KYAKU,DDATE,DENP,DENP_TYPE,GYO"

        Dim row1 As DataRowView
        For Each row1 In view
            ' The sort exists only in the view, so the rows are copied out in view order to give
            ' the report a table that is already in order.
            dst.ImportRow(row1.Row)
        Next

        Return dst

    End Function
    ''' <summary>
    ''' 印刷情報テーブルを納品書・受領書用に編集
    ''' </summary>
    ''' <param name="src"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function gdtbPrintToNorretra(ByVal src As DataTable) As DataTable

        ' Makes writable and widens every column this helper overwrites, including the placeholder
        ' staff columns from the query.
        src.Columns("DENP_TYPE").ReadOnly = False
        src.Columns("TITLE").ReadOnly = False
        src.Columns("TITLE").MaxLength = 256
        src.Columns("KUBN_NM").ReadOnly = False
        src.Columns("KUBN_NM").MaxLength = 256
        src.Columns("TANTO_INI").ReadOnly = False
        src.Columns("TANTO_INI_NM").ReadOnly = False
        src.Columns("TANTO_INI_NM").MaxLength = 256
        Dim dst As DataTable = src.Clone


        '項目編集済の全帳票印字情報を保持する
        Dim bills As DataTable = src.Clone

        Dim dict As New Dictionary(Of Integer, String) From
        {
            {0, "納  品  書"},
            {1, "納  品  書（控）"},
            {2, "受  領  書"}
        }

        Dim DicBill As Dictionary(Of Integer, String) = dict
        For Each kvp As KeyValuePair(Of Integer, String) In DicBill
            For Each row As DataRow In src.Rows
                row.Item("DENP_TYPE") = kvp.Key
                row.Item("TITLE") = kvp.Value
                ' Replaces the label from the query. KUBN 1 gets the first label and every other
                ' value gets the second.
                If CInt(row("KUBN")) = 1 Then
                    row.Item("KUBN_NM") = "掛売"
                Else
                    row.Item("KUBN_NM") = "掛返"
                End If
                ' Every row gets the same staff code, taken from glngIni担当者, and the name found
                ' for it in gdtbTANTO, whatever staff member is on the slip.
                row.Item("TANTO_INI") = glngIni担当者
                row.Item("TANTO_INI_NM") = modH0501MF_Get.fncGetNM_MyTable(modH0501MF_Get.gdtbTANTO, glngIni担当者)
                bills.ImportRow(row)
            Next
        Next

        Dim view As DataView = bills.DefaultView
        ' The same key as in gdtbPrintToBill, so each slip's three copies print consecutively.
        view.Sort = "KUBN,TENPO,KYAKU,DDATE,DENP,DENP_TYPE,GYO"

        Dim row1 As DataRowView
        For Each row1 In view
            dst.ImportRow(row1.Row)
        Next

        Return dst

    End Function
    ''' <summary>
    ''' 帳票出力用に印刷情報テーブルを編集
    ''' </summary>
    ''' <param name="SorceData">下請け印字済帳票データ</param>
    ''' <param name="ReturnData">印字用編集データテーブル（返り値）</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function gdtbPrintToFenviria(ByVal SorceData As DataTable, ByVal TaxData As DataTable, ByRef ReturnData As DataTable) As Boolean

        ' Works on a copy, so the caller's gdtbPrint keeps its original columns and values.
        Dim PrintData As DataTable = SorceData.Copy

        ' Every column is made writable because rows are rewritten once per copy type below.
        For i As Integer = 0 To PrintData.Columns.Count - 1 Step 1
            PrintData.Columns.Item(i).ReadOnly = False
        Next
        PrintData.Columns("TITLE").MaxLength = 256
        PrintData.Columns("KUBN_NM").MaxLength = 256

        ' Extra output columns for the report. Each is assigned per row below, except IMAGE_FILE,
        ' which is set only when a store image exists.
        PrintData.Columns.Add("PAGE_BREAK_CD", GetType(String)).DefaultValue = String.Empty
        PrintData.Columns.Add("SYOHN_NM", GetType(String)).DefaultValue = String.Empty
        PrintData.Columns.Add("UTANKA", GetType(Long)).DefaultValue = 0
        PrintData.Columns.Add("UKIN", GetType(Long)).DefaultValue = 0
        PrintData.Columns.Add("UKIN_TAX", GetType(Long)).DefaultValue = 0
        PrintData.Columns.Add("NEBIKI", GetType(Long)).DefaultValue = 0
        PrintData.Columns.Add("CONSUMPTION_TAX", GetType(Long)).DefaultValue = 0
        PrintData.Columns.Add("SETUMEI", GetType(String)).DefaultValue = String.Empty
        PrintData.Columns.Add("MARK", GetType(String)).DefaultValue = String.Empty
        PrintData.Columns.Add("KEISYOU", GetType(String)).DefaultValue = String.Empty
        PrintData.Columns.Add("TAXRATE_TEXT", GetType(String)).DefaultValue = String.Empty
        PrintData.Columns.Add("TAXRATE_VALUE", GetType(String)).DefaultValue = String.Empty
        PrintData.Columns.Add("IMAGE_FILE", GetType(Image)).DefaultValue = Nothing
        PrintData.Columns.Add("NEBIKI_DETAIL", GetType(Long)).DefaultValue = 0

        ' Loads the master entries whose DENP_TYPE and TITLE define the copy types. If the read
        ' fails, the whole print is refused.
        Dim sName As New clsSNAME.mclsSNAME
        With sName
            .mobjcommDB = gobjCommDB
            .mcnnMate = gobjCommDB.mcnnMate
            .mintKaisya = gintIni会社
            .mintFromMain = 871
            .mintToMain = 871
            .mlngFromSub = 1
            .mlngToSub = 99
            If Not .fncその他名複数_get() Then
                Return False
            End If
        End With


        Dim printDt As DataTable
        ' One full copy of the slip lines is made per master entry. With zero entries the loop
        ' does not run, and the method returns True with an empty result.
        For i As Integer = 0 To sName.mudtSNAME.Length - 1

            printDt = PrintData.Copy

            For j As Integer = 0 To printDt.Rows.Count - 1

                With New StringBuilder
                    ' Builds a key that changes for every slip and copy. KUBN 1, TENPO 3, slip
                    ' 1024 and sub-code 2 give "1_3_<customer name>_<DDATE>_1024_2".
                    .AppendFormat("{0}_", printDt.Rows(j).Item("KUBN").ToString)
                    .AppendFormat("{0}_", printDt.Rows(j).Item("TENPO").ToString)
                    .AppendFormat("{0}_", printDt.Rows(j).Item("KMF_NM").ToString)
                    .AppendFormat("{0}_", printDt.Rows(j).Item("DDATE").ToString)
                    .AppendFormat("{0}_", printDt.Rows(j).Item("DENP").ToString)
                    .AppendFormat("{0}", sName.mudtSNAME(i).mlngSUB)
                    printDt.Rows(j).Item("PAGE_BREAK_CD") = .ToString
                    printDt.Rows(j).Item("DENP_TYPE") = sName.mudtSNAME(i).mlngSUB
                    printDt.Rows(j).Item("TITLE") = sName.mudtSNAME(i).mstrNM
                End With

                ' The label is set by the same rule as in gdtbPrintToNorretra.
                If CInt(printDt.Rows(j).Item("KUBN")) = 1 Then
                    printDt.Rows(j).Item("KUBN_NM") = "掛売"
                Else
                    printDt.Rows(j).Item("KUBN_NM") = "掛返"
                End If

                ' The query sets FLG_NM to 0 when JAN is 0, so lines without a product code print
                ' the department name and all others print the product name.
                If CInt(printDt.Rows(j)("FLG_NM")) = 0 Then
                    printDt.Rows(j).Item("SYOHN_NM") = printDt.Rows(j)("BUMON_NM")
                Else
                    printDt.Rows(j).Item("SYOHN_NM") = printDt.Rows(j)("JAN_NM")
                End If

                Dim lngTUkin As Long
                ' URKEI_N is already net of both apportioned amounts, as the slip holds it.
                lngTUkin = CLng(printDt.Rows(j).Item("URKEI_N"))
                printDt.Rows(j).Item("UTANKA") = printDt.Rows(j).Item("URKINS")
                printDt.Rows(j).Item("UKIN") = lngTUkin
                ' Tax is backed out of the header total. For example, TURIAGE 1100, TAX 80 and
                ' UTIZEI 20 give UKIN_TAX 1000 and CONSUMPTION_TAX 100.
                printDt.Rows(j).Item("UKIN_TAX") = CLng(printDt.Rows(j).Item("TURIAGE")) - (CLng(printDt.Rows(j).Item("TAX")) + CLng(printDt.Rows(j).Item("UTIZEI")))
                printDt.Rows(j).Item("NEBIKI") = CLng(printDt.Rows(j).Item("S_NEBK"))
                ' The line discount is reduced by the apportioned taxable amount. For example,
                ' NEBKS 300 and SKEIANBN 100 give NEBIKI_DETAIL 200.
                printDt.Rows(j).Item("NEBIKI_DETAIL") = CLng(printDt.Rows(j).Item("NEBKS")) - CLng(printDt.Rows(j).Item("SKEIANBN"))
                printDt.Rows(j).Item("CONSUMPTION_TAX") = CLng(printDt.Rows(j).Item("TAX")) + CLng(printDt.Rows(j).Item("UTIZEI"))

                ' Notes, marks and per-rate breakdowns are filled only in multiple-tax mode.
                ' Otherwise they are blanked in the Else branch.
                If (gobjCommDB.MultipleTax = 1) Then

                    '複数税率対応時

                    '備考等の取得
                    Dim strSETUMEI As String = String.Empty
                    Dim intDDATE As Integer = CInt(printDt.Rows(j)("DDATE"))
                    Dim intTAXNO As Integer = CInt(printDt.Rows(j)("TAXNO"))
                    ' Joins the notes of every tax entry valid on the slip date, one per line,
                    ' skipping blank notes. Entries "A", blank and "B" give "A", a line break,
                    ' then "B".
                    For Each objTax As clsTAXMF.TaxInfo In gobjTaxmf.GetTaxInfoList(intDDATE)

                        Select Case True
                            Case String.IsNullOrWhiteSpace(objTax.SETUMEI)
                                Continue For
                            Case Else
                                If Not String.IsNullOrEmpty(strSETUMEI) Then
                                    strSETUMEI += Environment.NewLine
                                End If
                                strSETUMEI += objTax.SETUMEI
                        End Select

                    Next
                    printDt.Rows(j)("SETUMEI") = strSETUMEI

                    ' The query forces TAXNO to 0 when TAXKUBN is 2, so those lines get no mark
                    ' lookup. A TAXNO with no tax info found prints an empty mark.
                    If intTAXNO > 0 Then
                        Dim udtTax As clsTAXMF.TaxInfo = gobjTaxmf.GetTaxInfo(intTAXNO, intDDATE)

                        With udtTax

                            Select Case True
                                Case udtTax Is Nothing
                                    printDt.Rows(j)("MARK") = String.Empty
                                Case Else
                                    printDt.Rows(j)("MARK") = udtTax.REC_MARK
                            End Select

                        End With
                    End If

                    Dim lngKbn As Integer
                    Dim lngDenp As Integer
                    lngKbn = CInt(printDt.Rows(j)("KUBN"))
                    lngDenp = CInt(printDt.Rows(j)("DENP"))

                    ' The values are integers, so the filter needs no quoting. It picks this
                    ' slip's summary rows from the tax query, sorted by rate in ascending order.
                    Dim strFilter As String = String.Format("KUBN = {0} AND DDATE = {1} AND DENP = {2}", lngKbn, intDDATE, lngDenp)
                    Dim arrDr() As DataRow = TaxData.Select(strFilter, "TAXRATE")

                    Dim sbTaxRate As New StringBuilder()
                    Dim sbTaxRateValue As New StringBuilder()

                    ' Only the first two rates are printed. Each prints up to three lines, and the
                    ' text and value builders grow in step so their lines match.
                    For k As Integer = 0 To arrDr.Length - 1 Step 1
                        Dim dr As DataRow = arrDr(k)
                        If (k = 0 OrElse k = 1) Then
                            If CDec(dr("STaxedAmount")) <> 0 Then
                                ' For example, rate 10 with STaxedAmount 1000 and STax 100 gives
                                ' the text "( 10%" plus the label and the value "1,100)". The ")"
                                ' in the number format closes the "(" in the text. The {0,2} width
                                ' pads rate 8 to " 8".
                                sbTaxRate.AppendFormat("( {0,2}%税込対象額", CInt(dr("TAXRATE"))).AppendLine()
                                sbTaxRateValue.AppendLine((CDec(dr("STaxedAmount")) + CDec(dr("STAX"))).ToString("#,##0)"))
                            End If
                            If CDec(dr("UTaxedAmount")) <> 0 Then
                                sbTaxRate.AppendFormat("( {0,2}%内税対象額", CInt(dr("TAXRATE"))).AppendLine()
                                sbTaxRateValue.AppendLine(CDec(dr("UTaxedAmount")).ToString("#,##0)"))
                            End If
                            If CDec(dr("UTax")) <> 0 Then
                                sbTaxRate.AppendFormat("(     {0,2}%内税額", CInt(dr("TAXRATE"))).AppendLine()
                                sbTaxRateValue.AppendLine(CDec(dr("UTax")).ToString("#,##0)"))
                            End If
                        End If
                    Next
                    printDt.Rows(j).Item("TAXRATE_TEXT") = sbTaxRate.ToString
                    printDt.Rows(j).Item("TAXRATE_VALUE") = sbTaxRateValue.ToString
                Else
                    ' Without multiple-tax mode these fields are blanked rather than left at their
                    ' defaults.
                    printDt.Rows(j).Item("SETUMEI") = String.Empty
                    printDt.Rows(j).Item("MARK") = String.Empty
                    printDt.Rows(j).Item("TAXRATE_TEXT") = String.Empty
                    printDt.Rows(j).Item("TAXRATE_VALUE") = String.Empty
                End If

                ' A gint敬称 of 1 selects the first honorific; every other value selects the second.
                If gint敬称 = 1 Then
                    printDt.Rows(j).Item("KEISYOU") = "御中"
                Else
                    printDt.Rows(j).Item("KEISYOU") = "様"
                End If

                'Image File
                Dim strImgFile As String = Path.Combine(gstrBillImagePath, String.Format("URI-{0}.jpg", printDt.Rows(j).Item("TENPO")))
                If File.Exists(strImgFile) Then
                    printDt.Rows(j).Item("IMAGE_FILE") = Image.FromFile(strImgFile)
                End If

            Next

            ' The first Merge brings the schema into the empty ReturnData, and each later one adds
            ' rows. The result holds all rows of the first copy type, then all rows of the next,
            ' and so on.
            ReturnData.Merge(printDt)
        Next

        Return True
    End Function

    Private Function fncMakePrintSQL(ByVal intS_DATE_From As Integer,
                                     ByVal intS_DATE_To As Integer) As String

        Dim strSQL As String = ""
        ' Joins products by the slip's store. When gintSyohnTenpoLock is 1, products are joined
        ' from store 0 instead.
        Dim strLOCK66 As String = "  AND A.TENPO  = B.TENPO(+)"

        '印刷様式用伝票情報取得SQL
        strSQL = strSQL & " SELECT "
        strSQL = strSQL & "   NVL(A.KUBN    ,0 ) AS KUBN    "
        strSQL = strSQL & "  ,DECODE(A.KUBN ,1 ,'売上', '返品') AS KUBN_NM "
        strSQL = strSQL & "  ,NVL(A.TENPO   ,0 ) AS TENPO   "
        strSQL = strSQL & "  ,NVL(C.NM   ,' '  ) AS TENPO_NM "

        strSQL = strSQL & "  ,NVL(D.NM   ,' '  ) AS KMF_NM "

        ' TITLE and DENP_TYPE are placeholders that the gdtbPrintTo helpers overwrite for each
        ' copy.
        strSQL = strSQL & "  ,' ' AS TITLE    "
        strSQL = strSQL & "  ,0 AS DENP_TYPE    "
        ' RNUM numbers each slip's lines from 1 in GYO order.
        strSQL = strSQL & "  ,ROW_NUMBER() OVER (PARTITION BY A.DENP ORDER BY A.GYO) AS RNUM"

        strSQL = strSQL & "  ,NVL(D.ZIPCD,' '  ) AS KMF_ZIPCD "
        strSQL = strSQL & "  ,NVL(D.ADDR1 || D.ADDR2,' '  ) AS KMF_ADDR "
        strSQL = strSQL & "  ,NVL(D.TEL  ,' '  ) AS KMF_TEL "

        strSQL = strSQL & "  ,NVL(A.UKINS   ,0 ) AS UKINS  "
        strSQL = strSQL & "  ,NVL(A.URKEIS  ,0 ) AS URKEIS "
        strSQL = strSQL & "  ,NVL(A.NEBKS   ,0 ) AS NEBKS  "
        strSQL = strSQL & "  ,NVL(D.SKUBN1  ,0 ) AS SKUBN1 "
        strSQL = strSQL & "  ,NVL(D.SKUBN2  ,0 ) AS SKUBN2 "
        strSQL = strSQL & "  ,NVL(D.SKUBN3  ,0 ) AS SKUBN3 "

        strSQL = strSQL & "  ,NVL(A.DDATE   ,0 ) AS DDATE  "
        strSQL = strSQL & "  ,NVL(A.DENP    ,0 ) AS DENP   "
        strSQL = strSQL & "  ,NVL(A.KYAKU   ,0 ) AS KYAKU  "
        strSQL = strSQL & "  ,NVL(A.GYO     ,0 ) AS GYO    "

        strSQL = strSQL & "  ,NVL(A.TANTO   ,0 ) AS TANTO  "
        strSQL = strSQL & "  ,NVL(E.NM   ,' '  ) AS TANTO_NM "

        strSQL = strSQL & "  ,NVL(A.JAN     ,0 ) AS JAN    "
        strSQL = strSQL & "  ,NVL(B.NM     ,' ') AS JAN_NM   "
        '-----<<補正テーブルより取得>>----------------------------------------------------------------------
        strSQL = strSQL & "  ,NVL(B.TANI   ,0  ) AS TANI     "
        strSQL = strSQL & "  ,NVL(F.NM     ,' ') AS BUMON_NM "
        '----------------------------------------------------------------------------------------------------
        strSQL = strSQL & "  ,NVL(A.KOSU    ,0 ) AS KOSU   "

        ' TAXKUBN 0 takes the URKIN and URKEI amounts, and every other tax type takes the
        ' S-suffixed amounts.
        strSQL = strSQL & "  ,DECODE(A.TAXKUBN, 0, A.URKIN ,A.URKINS) AS URKIN_N "
        strSQL = strSQL & "  ,DECODE(A.TAXKUBN, 0, A.URKEI, A.URKEIS) AS URKEI_N "

        '課税対象額と非課税対象額
        strSQL = strSQL & "  ,NVL(A.SKEIANBN ,0 ) AS SKEIANBN "
        strSQL = strSQL & "  ,NVL(A.MIXANBN  ,0 ) AS MIXANBN  "

        'F_N(品・部門区分)
        strSQL = strSQL & "  ,DECODE(A.JAN, 0, 0, 1) AS FLG_NM "

        ' TURIAGE, S_NEBK, TAX and UTIZEI come from the slip header row G and are repeated on
        ' every line of that slip.
        strSQL = strSQL & "  ,NVL(G.DATA2   ,0 ) AS TKOSU   "
        strSQL = strSQL & "  ,NVL(G.DATA3   ,0 ) AS TURIAGE  "
        strSQL = strSQL & "  ,NVL(G.DATA6   ,0 ) AS S_NEBK  "
        strSQL = strSQL & "  ,NVL(G.DATA10  ,0 ) AS TAX "
        strSQL = strSQL & "  ,NVL(G.DATA11  ,0 ) AS UTIZEI"
        strSQL = strSQL & "  ,NVL(G.MEMO1 , ' ') AS MEMO1 "

        strSQL = strSQL & "  ,NVL(A.S_DATE  ,0 ) AS S_DATE  "
        strSQL = strSQL & "  ,NVL(A.UTIME   ,0 ) AS UTIME  "
        strSQL = strSQL & "  ,DECODE(A.TAXKUBN, 2, 0 , NVL(A.TAXNO, 0)) AS TAXNO "
        strSQL = strSQL & "  ,NVL(A.TAXRATE ,0 ) AS TAXRATE  "

        ' Placeholders that only gdtbPrintToNorretra fills.
        strSQL = strSQL & "  ,0 AS TANTO_INI    "
        strSQL = strSQL & "  ,' ' AS TANTO_INI_NM    "

        strSQL = strSQL & "  ,NVL(A.UKEIS   ,0 ) AS UKEIS "
        strSQL = strSQL & "  ,NVL(A.URKINS   ,0 ) AS URKINS "

        ' The (+) joins are Oracle outer joins, so a line is kept even when its product, store,
        ' customer, staff or department row is missing. NVL then supplies 0 or a space.
        strSQL = strSQL & " FROM URTZM A, SYOHN B, TENPO C, KMF D, TANTO E, BUMON F, URTZT G"
        strSQL = strSQL & " WHERE "
        ' Each line A must match a header row G on every slip-key column, and the header filters
        ' below limit the result to this company, terminal, date range and store.
        strSQL = strSQL & "      A.KAISYA  = G.KAISYA "
        strSQL = strSQL & "  AND A.S_DATE  = G.S_DATE "
        strSQL = strSQL & "  AND A.TENPO  = G.TENPO "
        strSQL = strSQL & "  AND A.REGNO  = G.REGNO"
        strSQL = strSQL & "  AND A.KUBN  = G.KUBN "
        strSQL = strSQL & "  AND A.KYAKU  = G.KYAKU "
        strSQL = strSQL & "  AND A.DDATE  = G.DDATE "
        strSQL = strSQL & "  AND A.DENP  = G.DENP "
        strSQL = strSQL & "  AND A.BGYO = 0 "
        strSQL = strSQL & "  AND A.DELDATE = 0 "
        strSQL = strSQL & "  AND G.KAISYA = " & gintIni会社
        strSQL = strSQL & "  AND G.TNMTNO = " & gintIni端末.ToString
        strSQL = strSQL & "  AND G.S_DATE BETWEEN " & intS_DATE_From.ToString
        strSQL = strSQL & " AND " & intS_DATE_To.ToString
        strSQL = strSQL & "  AND G.TENPO = " & fncCheck_CInt(txtTenpo.Text)
        strSQL = strSQL & "  AND G.DKUBN = 0 "
        strSQL = strSQL & "  AND G.DATA13 = 1 "
        strSQL = strSQL & "  AND G.DELDATE = 0 "
        strSQL = strSQL & "  AND A.KAISYA = B.KAISYA(+)"
        If gintSyohnTenpoLock = 1 Then
            strSQL = strSQL & "  AND 0 = B.TENPO(+)"
        Else
            strSQL = strSQL & strLOCK66
        End If
        strSQL = strSQL & "  AND A.JAN    = B.CD(+)"
        strSQL = strSQL & "  AND A.KAISYA = C.KAISYA(+)"
        strSQL = strSQL & "  AND A.TENPO = C.CD(+)"

        strSQL = strSQL & "  AND A.KAISYA = D.KAISYA(+)"
        strSQL = strSQL & "  AND A.CCD = D.CCD(+)"

        strSQL = strSQL & "  AND A.KAISYA = E.KAISYA(+)"
        strSQL = strSQL & "  AND A.TANTO = E.CD(+)"

        strSQL = strSQL & "  AND A.KAISYA = F.KAISYA(+)"
        strSQL = strSQL & "  AND A.BUMON  = F.CD(+)"

        ' This is the same order as the DataView sort in the helpers, minus DENP_TYPE, which does
        ' not exist until the rows are copied.
        strSQL = strSQL & " ORDER BY A.KUBN, A.TENPO, A.KYAKU, A.DDATE, A.DENP, A.GYO "

        ' Side effect: the bill layout in fncPrint reads this store value.
        mintPrintTenpo = fncCheck_CInt(txtTenpo.Text)

        Return strSQL

    End Function
    ''' <summary>
    ''' 消費税情報の取得
    ''' </summary>
    ''' <param name="intS_DATE_From"></param>
    ''' <param name="intS_DATE_To"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function fncMakePrintTaxSQL(ByVal intS_DATE_From As Integer, ByVal intS_DATE_To As Integer) As String
        ' Returns one row per slip and tax rate, from the DKUBN 101 rows. The company, terminal,
        ' date and store filters match the slip query, so the KUBN, DDATE and DENP filter in
        ' gdtbPrintToFenviria finds each slip's rates.
        Dim strSQL As String = " SELECT "
        strSQL &= "   A.KUBN "
        strSQL &= "  ,A.DDATE "
        strSQL &= "  ,A.DENP "
        strSQL &= "  ,A.DATA1 AS TAXRATE "
        strSQL &= "  ,SUM(A.DATA3) AS STaxedAmount "
        strSQL &= "  ,SUM(A.DATA4) AS UTaxedAmount "
        strSQL &= "  ,SUM(A.DATA5) AS STax "
        strSQL &= "  ,SUM(A.DATA6) AS UTax "
        strSQL &= "  ,SUM(A.DATA7) AS HTaxedAmount "
        strSQL &= " FROM URTZT A "
        strSQL &= " WHERE "
        strSQL &= "      A.KAISYA = " & gintIni会社
        strSQL &= "  AND A.TNMTNO = " & gintIni端末.ToString
        strSQL &= "  AND A.S_DATE BETWEEN " & intS_DATE_From.ToString
        strSQL &= " AND " & intS_DATE_To.ToString
        strSQL &= "  AND A.TENPO = " & fncCheck_CInt(txtTenpo.Text)
        strSQL &= "  AND A.DKUBN = 101 "
        strSQL &= "  AND A.DATA1 > 0 "   'DATA1が0の時は申告外の値引き
        strSQL &= "  AND A.DELDATE = 0 "
        strSQL &= " GROUP BY A.KUBN, A.DDATE, A.DENP, A.DATA1 "

        Return strSQL
    End Function
#End Region

#Region "印刷済フラグ更新 = True"
    ''' <summary>印刷済フラグの更新</summary>
    ''' <returns>True=成功, False=失敗</returns>
    ''' <remarks></remarks>
    Private Function fncUpdatePrintFlg(ByVal intS_DATE_From As Integer,
                                     ByVal intS_DATE_To As Integer) As Boolean
        '--------------------------------------------------
        ' 更新SQL作成処理
        '--------------------------------------------------
        Me.CntFP.mcntFPstrMsg = " 印刷済フラグ更新中・・・"
        ' Only the message is shown; the progress bar is not updated during the update.
        Me.CntFP.cntsubFP_Disp(FPDISP.MSG_ONLY)
        Me.CntFP.Refresh()

        '会社・リモート接続のパラメータ情報が分かれているため、共有しＳＱＬ作成する。
        With gobjURTZ
            ' Company, program ID and store are set on the shared gobjURTZ before the update. The
            ' store uses the same conversion of txtTenpo as the queries, so the update targets the
            ' store that was printed.
            .mintKaisya = gintIni会社
            .mstrPGMID = gstrPGMID

            .mudtKey.intTENPO = fncCheck_CInt(txtTenpo.Text)

        End With

        ' The result of Update_DENPR for the given date range is returned unchanged.
        Return gobjURTZ.Update_DENPR(intS_DATE_From, intS_DATE_To)
    End Function
#End Region

End Class
