' Builds and prints the sales slip, invoice and receipt reports for one slip, and sets up this
' form's header panel, function-key panel and detail grid. QuickPrint drives printing. It first
' gets SQL from fncMakeNowSQL and fncMakeNowTaxSQL, which both read the slip key held in
' gobjURTZ.mudtKey and the register number in txtRegi. It then loads the shared table gdtbPrint
' and a per-rate tax table, and hands both to whichever report the last digit of gintPrintMode
' selects. fncMakeNowSQL also stores the slip's store in mintPrintTenpo, which the invoice report
' later reads, so it must run before a bill is printed.
Partial Public Class frmH0501MT
    Inherits System.Windows.Forms.Form

#Region "クラス変数宣言"

    '/* 共通コントロール */

#End Region

#Region "現在日付作成（クリックでソート）"
    ''' <summary>
    ''' Returns one row per detail line of the selected slip, joined to its header row in URTZT (G)
    ''' and to optional master tables. The Oracle (+) marks make the SYOHN, TENPO, KMF, TANTO and
    ''' BUMON joins outer joins, so a missing master row yields the NVL defaults (' ' or 0) rather
    ''' than dropping the line. The URTZT join is an inner join, so detail lines whose header is
    ''' deleted or has DKUBN other than 0 are excluded.
    ''' </summary>
    Private Function fncMakeNowSQL() As String

        Dim strSQL As String = ""
        strSQL = strSQL & " SELECT "
        strSQL = strSQL & "   NVL(A.KUBN    ,0 ) AS KUBN    "
        strSQL = strSQL & "  ,DECODE(A.KUBN ,1 ,'売上', '返品') AS KUBN_NM "
        strSQL = strSQL & "  ,NVL(A.TENPO   ,0 ) AS TENPO   "
        strSQL = strSQL & "  ,NVL(C.NM   ,' '  ) AS TENPO_NM "
        strSQL = strSQL & "  ,NVL(D.NM   ,' '  ) AS KMF_NM "
        strSQL = strSQL & "  ,' ' AS TITLE    "
        strSQL = strSQL & "  ,0 AS DENP_TYPE    "
        ' Numbers the lines within each slip from 1 in GYO order, e.g. lines with GYO 3, 5, 9 on
        ' one DENP get RNUM 1, 2, 3.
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
        strSQL = strSQL & "  ,NVL(B.TANI   ,0  ) AS TANI     "
        strSQL = strSQL & "  ,NVL(F.NM     ,' ') AS BUMON_NM "
        strSQL = strSQL & "  ,NVL(A.KOSU    ,0 ) AS KOSU   "
        ' When TAXKUBN is 0 the unsuffixed amount URKIN is used; for any other tax class the
        ' S-suffixed URKINS is used, and URKEI_N below follows the same rule.
        strSQL = strSQL & "  ,DECODE(A.TAXKUBN, 0, A.URKIN ,A.URKINS) AS URKIN_N "
        strSQL = strSQL & "  ,DECODE(A.TAXKUBN, 0, A.URKEI, A.URKEIS) AS URKEI_N "
        strSQL = strSQL & "  ,NVL(A.SKEIANBN ,0 ) AS SKEIANBN "
        strSQL = strSQL & "  ,NVL(A.MIXANBN  ,0 ) AS MIXANBN  "
        ' 0 for lines with no JAN code, 1 otherwise.
        strSQL = strSQL & "  ,DECODE(A.JAN, 0, 0, 1) AS FLG_NM "
        strSQL = strSQL & "  ,NVL(G.DATA2    ,0 ) AS TKOSU   "
        strSQL = strSQL & "  ,NVL(G.DATA3   ,0 ) AS TURIAGE  "
        strSQL = strSQL & "  ,NVL(G.DATA6   ,0 ) AS S_NEBK  "
        strSQL = strSQL & "  ,NVL(G.DATA10  ,0 ) AS TAX "
        strSQL = strSQL & "  ,NVL(G.DATA11  ,0 ) AS UTIZEI"
        strSQL = strSQL & "  ,NVL(G.MEMO1 , ' ') AS MEMO1 "
        strSQL = strSQL & "  ,NVL(A.S_DATE  ,0 ) AS S_DATE  "
        strSQL = strSQL & "  ,NVL(A.UTIME   ,0 ) AS UTIME  "
        ' Tax class 2 always reports TAXNO 0; other classes keep their stored TAXNO, defaulting to
        ' 0 when null.
        strSQL = strSQL & "  ,DECODE(A.TAXKUBN, 2, 0 , NVL(A.TAXNO, 0)) AS TAXNO "
        strSQL = strSQL & "  ,NVL(A.TAXRATE ,0 ) AS TAXRATE  "
        strSQL = strSQL & "  ,0 AS TANTO_INI    "
        strSQL = strSQL & "  ,' ' AS TANTO_INI_NM    "
        strSQL = strSQL & "  ,NVL(A.UKEIS   ,0 ) AS UKEIS "
        strSQL = strSQL & "  ,NVL(A.URKINS   ,0 ) AS URKINS "
        strSQL = strSQL & " FROM URTZM A, SYOHN B, TENPO C, KMF D, TANTO E, BUMON F, URTZT G"
        strSQL = strSQL & " WHERE "
        strSQL = strSQL & "      A.KAISYA  = G.KAISYA "
        strSQL = strSQL & "  AND A.S_DATE  = G.S_DATE "
        strSQL = strSQL & "  AND A.TENPO  = G.TENPO "
        strSQL = strSQL & "  AND A.REGNO  = G.REGNO"
        strSQL = strSQL & "  AND A.KUBN  = G.KUBN "
        strSQL = strSQL & "  AND A.KYAKU  = G.KYAKU "
        strSQL = strSQL & "  AND A.DDATE  = G.DDATE "
        strSQL = strSQL & "  AND A.DENP  = G.DENP "
        ' The register number is concatenated into the SQL as a number, so the text box value only
        ' reaches the query after fncCheck_CInt converts it.
        strSQL = strSQL & "  AND A.REGNO = " & fncCheck_CInt(txtRegi.Text)
        strSQL = strSQL & "  AND A.BGYO = 0 "
        strSQL = strSQL & "  AND A.DELDATE = 0 "
        strSQL = strSQL & "  AND G.KAISYA = " & gintIni会社
        strSQL = strSQL & "  AND G.DKUBN = 0 "
        strSQL = strSQL & "  AND G.DELDATE = 0 "
        ' The slip key comes from the shared gobjURTZ object, so it must be set to the slip to
        ' print before this method is called.
        With gobjURTZ
            strSQL = strSQL & "  AND G.S_DATE   = " & .mudtKey.intS_DATE
            strSQL = strSQL & "  AND G.TENPO   = " & .mudtKey.intTENPO
            strSQL = strSQL & "  AND G.DDATE   = " & .mudtKey.intDDATE
            strSQL = strSQL & "  AND G.DENP   = " & .mudtKey.intDENP
        End With
        strSQL = strSQL & "  AND A.KAISYA = B.KAISYA(+)"
        ' With the product/store lock flag at 1, product names come from the rows stored under
        ' store 0 for every slip; otherwise they come from the slip's own store.
        If gintSyohnTenpoLock = 1 Then
            strSQL = strSQL & "  AND 0 = B.TENPO(+)"
        Else
            strSQL = strSQL & "  AND A.TENPO  = B.TENPO(+)"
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
        strSQL = strSQL & " ORDER BY A.KUBN, A.TENPO, A.KYAKU, A.DDATE, A.DENP, A.GYO "

        ' Side effect relied on by QuickPrint: the bill report reads this store number, so it must
        ' be set whenever this SQL is built.
        mintPrintTenpo = gobjURTZ.mudtKey.intTENPO
        Return strSQL

    End Function
#End Region

#Region "消費税参照用SQL"
    ''' <summary>
    ''' Totals the tax figures of the same slip per tax rate. Only URTZT rows with DKUBN 101 and a
    ''' positive rate in DATA1 are counted. Rows are grouped by KUBN, DDATE, DENP and rate, so two
    ''' rows at the same rate on one slip collapse into one summed row.
    ''' </summary>
    Private Function fncMakeNowTaxSQL() As String

        Dim strSQL As String = " SELECT "
        strSQL &= "   A.KUBN "
        strSQL &= "  ,A.DDATE "
        strSQL &= "  ,A.DENP "
        strSQL &= "  ,A.DATA1 AS TAXRATE "
        strSQL &= "  ,SUM(A.DATA3) AS STaxedAmount "    '課税対象額
        strSQL &= "  ,SUM(A.DATA4) AS UTaxedAmount "    '非課税対象額
        strSQL &= "  ,SUM(A.DATA5) AS STax "            '課税額
        strSQL &= "  ,SUM(A.DATA6) AS UTax "            '非課税額
        strSQL &= "  ,SUM(A.DATA7) AS HTaxedAmount "
        strSQL &= " FROM URTZT A "
        strSQL &= " WHERE "
        strSQL &= "      A.KAISYA = " & gintIni会社
        With gobjURTZ
            strSQL &= "  AND A.S_DATE   = " & .mudtKey.intS_DATE
            strSQL &= "  AND A.TENPO   = " & .mudtKey.intTENPO
            strSQL &= "  AND A.DDATE   = " & .mudtKey.intDDATE
            strSQL &= "  AND A.DENP   = " & .mudtKey.intDENP
        End With
        strSQL &= "  AND A.REGNO = " & fncCheck_CInt(txtRegi.Text)
        strSQL &= "  AND A.DKUBN = 101 "
        strSQL &= "  AND A.DATA1 > 0 "
        strSQL &= "  AND A.DELDATE = 0 "
        strSQL &= " GROUP BY A.KUBN, A.DDATE, A.DENP, A.DATA1 "

        Return strSQL

    End Function

    ''' <summary>
    ''' Builds the empty table that receives the tax query. Its column names match that query's
    ''' aliases, and its primary key matches the query's GROUP BY, so each slip and rate combination
    ''' can appear only once. The amount columns are Decimal and default to 0.
    ''' </summary>
    Private Function CreateSTaxDataTable() As DataTable

        Dim dt As New DataTable

        Dim dcKUBN As DataColumn = dt.Columns.Add("KUBN", GetType(Int32))
        Dim dcDDATE As DataColumn = dt.Columns.Add("DDATE", GetType(Int32))
        Dim dcDENP As DataColumn = dt.Columns.Add("DENP", GetType(Int32))
        Dim dcRATE As DataColumn = dt.Columns.Add("TAXRATE", GetType(Int32))
        dt.PrimaryKey = New DataColumn() {dcKUBN, dcDDATE, dcDENP, dcRATE}
        dt.Columns.Add("STaxedAmount", GetType(Decimal)).DefaultValue = 0
        dt.Columns.Add("UTaxedAmount", GetType(Decimal)).DefaultValue = 0
        dt.Columns.Add("STax", GetType(Decimal)).DefaultValue = 0
        dt.Columns.Add("UTax", GetType(Decimal)).DefaultValue = 0
        dt.Columns.Add("HTaxedAmount", GetType(Decimal)).DefaultValue = 0

        Return dt

    End Function
#End Region


#Region "クイック印刷処理"

    ''' <summary>
    ''' Adds three name columns to the print table and fills them per row. Each name is looked up
    ''' through the shared gobjSName entry 0, using main codes 91, 92 and 93 and the row's SKUBN1,
    ''' SKUBN2 and SKUBN3 as sub codes. A code of 0 or less, or a failed lookup, gives an empty
    ''' string. The columns are added only when SNAME1_NM is absent, so a second call on the same
    ''' table just refills the values.
    ''' </summary>
    Private Sub SetSNAME_NM(ByRef dtbPrint As DataTable)

        If dtbPrint.Columns("SNAME1_NM") Is Nothing Then
            dtbPrint.Columns.Add("SNAME1_NM", GetType(String))
            dtbPrint.Columns.Add("SNAME2_NM", GetType(String))
            dtbPrint.Columns.Add("SNAME3_NM", GetType(String))
        End If

        Dim lngSkubn1 As Long
        For Each dtrPrint As DataRow In dtbPrint.Rows
            ' The query wraps SKUBN1 to SKUBN3 in NVL(...,0), so these reads get 0 rather than
            ' DBNull for customers without a KMF row.
            lngSkubn1 = dtrPrint("SKUBN1")
            With gobjSName.mudtSNAME(0)
                .mintKAISYA = gintIni会社
                .mintMAIN = 91
                .mlngSUB = lngSkubn1
            End With
            ' AndAlso skips the lookup entirely when the code is 0 or negative, so the entry set
            ' up above is only used for positive codes.
            If (0 < lngSkubn1) AndAlso gobjSName.fncその他名_get Then
                dtrPrint("SNAME1_NM") = gobjSName.mudtSNAME(0).mstrNM
            Else
                dtrPrint("SNAME1_NM") = ""
            End If


            ' The same local variable is reused for the second code; it only gates the lookup, and
            ' the sub code is taken again from the row.
            lngSkubn1 = dtrPrint("SKUBN2")
            With gobjSName.mudtSNAME(0)
                .mintKAISYA = gintIni会社
                .mintMAIN = 92
                .mlngSUB = dtrPrint("SKUBN2")
            End With
            If (0 < lngSkubn1) AndAlso gobjSName.fncその他名_get Then
                dtrPrint("SNAME2_NM") = gobjSName.mudtSNAME(0).mstrNM
            Else
                dtrPrint("SNAME2_NM") = ""
            End If

            lngSkubn1 = dtrPrint("SKUBN3")
            With gobjSName.mudtSNAME(0)
                .mintKAISYA = gintIni会社
                .mintMAIN = 93
                .mlngSUB = dtrPrint("SKUBN3")
            End With
            If (0 < lngSkubn1) AndAlso gobjSName.fncその他名_get Then
                dtrPrint("SNAME3_NM") = gobjSName.mudtSNAME(0).mstrNM
            Else
                dtrPrint("SNAME3_NM") = ""
            End If

        Next

    End Sub

    ''' <summary>
    ''' Loads the slip and tax data, then prints the slip report if chkPrint is checked and the
    ''' receipt if chkReceipt is checked. The function panel shows the message and a progress bar
    ''' that moves 0, 30, 50 and back to 0. It returns True only after the full run. Every Exit
    ''' Function path returns the default False: no rows, a negative (failed) row count from either
    ''' query, or a failed Fenviria conversion.
    ''' </summary>
    Private Function QuickPrint(ByVal strMsg As String) As Boolean

        Dim intDataCnt As Integer                       '/* 戻値 */
        Dim strSQL As String = fncMakeNowSQL()          '/* ＳＱＬ文字列 */
        Dim strSQLTax As String = fncMakeNowTaxSQL()    '/* ＳＱＬ文字列 */

        CntFP.mcntFPstrMsg = strMsg & " 印刷中・・・"    'FuncPanelのメッセージ
        CntFP.cntsubFP_Disp(FPDISP.MSG_ONLY)                          '/* CkeyPanel再表示 */
        CntFP.Refresh()                                 '/* ファンクションパネルをRefresh */

        CntFP.mcntFPintPbar(0) = 100
        CntFP.mcntFPintPbar(1) = 0

        ' gdtbPrint is shared and reused across calls; it is created only the first time.
        If gdtbPrint Is Nothing Then gdtbPrint = New DataTable

        intDataCnt = gobjURTZ.FncSQL_DataTable_EXEC(strSQL, gdtbPrint)

        ' A count of 0 means the slip has no printable lines and a negative count means the query
        ' failed; both end without printing.
        If 0 = intDataCnt Then
            strMsg = "印刷する伝票はありません。"
            Exit Function
        ElseIf 0 > intDataCnt Then
            Exit Function
        End If
        '課税区分取得
        Dim dtSTax As DataTable = CreateSTaxDataTable()
        If gobjURTZ.FncSQL_DataTable_EXEC(strSQLTax, dtSTax) < 0 Then Exit Function

        CntFP.mcntFPintPbar(1) = 30
        CntFP.cntsubFP_Disp(FPDISP.PROGREBAR)                          '/* CkeyPanel再表示 */

        If Me.chkPrint.Checked = True Then

            ' The last digit of gintPrintMode picks the layout, e.g. a mode of 14 or 4 both take
            ' this branch.
            If (gintPrintMode Mod 10) = 4 Then
                ' Two renderings of the same data are made: the second is shifted down by 6.1 in
                ' top margin, and each of its pages is overlaid onto the matching page of the
                ' first. Only the combined first document is printed. The loop indexes rpt2 by
                ' rpt1's page count, which works because both are bound to the same table.
                Dim rpt1 As New rpt納品書(1)
                rpt1.DataSource = gdtbPrint
                rpt1.Run()
                Dim rpt2 As New rpt納品書(0)
                rpt2.PageSettings.Margins.Top += 6.1
                rpt2.DataSource = gdtbPrint
                rpt2.Run()
                For i As Integer = 0 To rpt1.Document.Pages.Count - 1
                    rpt1.Document.Pages(i).Overlay(rpt2.Document.Pages(i))
                Next
                rpt1.Document.Printer.Landscape = False
                rpt1.Document.Printer.PrinterName = Me.lblPrinter.Text
                GrapeCity.ActiveReports.PrintExtension.Print(rpt1.Document, False, False, True)
            ElseIf (gintPrintMode Mod 10) = 5 Then

                Dim rpt As New rptRalnevio
                rpt.STaxDt = dtSTax
                rpt.DataSource = gdtbPrint
                rpt.Document.Printer.Landscape = True
                rpt.Document.Printer.PrinterName = Me.lblPrinter.Text
                rpt.Run()
                GrapeCity.ActiveReports.PrintExtension.Print(rpt.Document, False, False, True)
            ElseIf (gintPrintMode Mod 10) = 6 Then
                'レポート用に行数変換
                gdtbPrint = gdtbPrintToNorretra(gdtbPrint)

                Dim rpt As New rptNorretra
                rpt.STaxDt = dtSTax
                rpt.DataSource = gdtbPrint
                rpt.Run()
                rpt.Document.Printer.PrinterName = Me.lblPrinter.Text
                GrapeCity.ActiveReports.PrintExtension.Print(rpt.Document, False, False, True)
            ElseIf (gintPrintMode Mod 10) = 7 Then
                Dim dtPrint As New DataTable
                ' The conversion fills dtPrint and returns False when it cannot; the user is told
                ' and nothing is printed, and the receipt step is skipped as well.
                If Not gdtbPrintToFenviria(gdtbPrint, dtSTax, dtPrint) Then
                    MessageBox.Show("その他マスタが設定されていません。", "データチェック", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Function
                End If
                Dim rpt As New rptFenviria
                rpt.DataSource = dtPrint
                rpt.Run()
                rpt.Document.Printer.PrinterName = Me.lblPrinter.Text
                GrapeCity.ActiveReports.PrintExtension.Print(rpt.Document, False, False, True)
            Else
                ' Mode 3 and every mode not handled above share one path through the SectionReport
                ' base type. Mode 3 converts the data to bill form and passes the store saved by
                ' fncMakeNowSQL; all other modes print rptURTZ with the tax table.
                Dim rpt As GrapeCity.ActiveReports.SectionReport
                If (gintPrintMode Mod 10) = 3 Then
                    gdtbPrint = gdtbPrintToBill(gdtbPrint)
                    Dim oBill As New rptBill
                    oBill.Tenpo = mintPrintTenpo
                    rpt = oBill
                Else
                    Dim rptURTZ As New rptURTZ
                    rptURTZ.STaxDt = dtSTax
                    rpt = rptURTZ
                End If
                rpt.DataSource = gdtbPrint
                rpt.Document.Printer.Landscape = True
                rpt.Document.Printer.PrinterName = Me.lblPrinter.Text
                rpt.Run()
                GrapeCity.ActiveReports.PrintExtension.Print(rpt.Document, False, False, True)
            End If
        End If
        CntFP.mcntFPintPbar(1) = 50
        CntFP.cntsubFP_Disp(FPDISP.PROGREBAR)                          '/* CkeyPanel再表示 */

        If chkReceipt.Checked = True Then
            ' Adds the SNAME1_NM to SNAME3_NM columns to gdtbPrint before the receipt is bound to
            ' it, in whatever form the slip step left that table.
            SetSNAME_NM(gdtbPrint)
            Dim rptReceipt As New rptReceipt
            rptReceipt.STaxDt = dtSTax
            rptReceipt.DataSource = gdtbPrint
            rptReceipt.Document.Printer.Landscape = True
            rptReceipt.Document.Printer.PrinterName = Me.lblPrinter.Text
            rptReceipt.Run()
            GrapeCity.ActiveReports.PrintExtension.Print(rptReceipt.Document, False, False, True)
        End If

        CntFP.mcntFPintPbar(1) = 0

        CntFP.cntsubFP_Disp(FPDISP.PROGREBAR)                          '/* CkeyPanel再表示 */
        CntFP.mcntFPstrMsg = strMsg & " 印刷処理完了"   'FuncPanelのメッセージ
        CntFP.cntsubFP_Disp(FPDISP.MSG_ONLY)                          '/* CkeyPanel再表示 */

        CntFP.Refresh()
        Return True

    End Function
#End Region

#Region "行変更イベント"
    ''' <summary>
    ''' Records the JAN of the current grid row in glngMrsJAN whenever the grid loses focus, or 0
    ''' when the grid has no rows, so other code can read the last selected product after focus
    ''' moves.
    ''' </summary>
    Private Sub mrsMeisai_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles mrsMeisai.LostFocus
        glngMrsJAN = 0
        If 0 < mrsMeisai.RowCount Then
            glngMrsJAN = CLng(mrsMeisai.CurrentRow.Cells("JAN").Value)
        End If
    End Sub
#End Region

#Region "商品緊急登録フォームShow"
    ''' <summary>
    ''' Opens the product quick-registration dialog with this program's settings, database object
    ''' and current store. It returns the new product code only when the dialog ends with OK, and
    ''' Nothing on any other result. The code is read before Dispose, since the form's properties
    ''' are taken from the disposed object otherwise.
    ''' </summary>
    Private Function 商品緊急登録Show() As Long?

        Dim frm商品緊急登録 As New Frm商品緊急登録.Frm商品緊急登録

        'PG ID
        frm商品緊急登録.gstrInPGMID = gstrPGMID
        '端数処理
        frm商品緊急登録.gintIn端数処理 = gint端数処理
        '商品緊急登録
        frm商品緊急登録.gintInKinkyu = 4
        frm商品緊急登録.gintInSyohnTenpoLock = gintSyohnTenpoLock
        frm商品緊急登録.gintJan_Head = gintJAN_Head

        frm商品緊急登録.CommDB = gobjCommDB
        frm商品緊急登録.gFrmMs_Get = gFrmMs_Get

        ' The dialog registers against the store typed in txtTenpo, converted through
        ' fncCheck_CInt.
        frm商品緊急登録.gintInTenpo = fncCheck_CInt(txtTenpo.Text)

        If frm商品緊急登録.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            商品緊急登録Show = frm商品緊急登録.SyohnCd
        End If
        frm商品緊急登録.Dispose()

    End Function
#End Region

#Region "初期表示処理：ヘッダーパネル"
    ''' <summary>
    ''' Fills the nine header panel labels (title, program ID, version, store, terminal and staff),
    ''' fixes the form's chrome, and defines keyboard focus order.
    ''' </summary>
    Private Sub subInit_HeadPanel()

        '/* 初期表示処理 */
        With CntHP
            .mcntHP_Init()
            .mcntHP_NAME(0) = mXml画面定義.Xmlタイトル
            .mcntHP_NAME(1) = gstrPGMID
            .mcntHP_NAME(2) = "Ver " & Me.ProductVersion
            .mcntHP_NAME(3) = "店舗番号:"
            .mcntHP_NAME(4) = gintIni店舗.ToString
            .mcntHP_NAME(5) = "端末番号:"
            .mcntHP_NAME(6) = gintIni端末.ToString
            .mcntHP_NAME(7) = "担当者:"
            .mcntHP_NAME(8) = glngIni担当者.ToString
        End With

        '/* フォームの初期化 */
        With Me                                                 '画面の初期化
            .MaximizeBox = False
            .MinimizeBox = False
            .ControlBox = False
            .StartPosition = FormStartPosition.CenterScreen
            .KeyPreview = True
            .Text = " "
            .FormBorderStyle = FormBorderStyle.Fixed3D
            .lblPrnTitle.BorderStyle = BorderStyle.None
            .lblPrinter.BorderStyle = BorderStyle.None
            .lbl処理区分.BorderStyle = BorderStyle.None
        End With

        'フォーカスセット順番
        With Me
            ' Each Tag value matches the control's slot in mctrlKey, giving slots 1 to 10.
            ' chkReceipt shares Tag 2 with chkPrint but is not placed in mctrlKey, so it is not
            ' one of the indexed focus targets.
            .cboKUBUN.Tag = 1
            .chkPrint.Tag = 2
            .txtTenpo.Tag = 3
            .txt顧客.Tag = 4
            .txt客層.Tag = 5
            .txtTanto.Tag = 6
            .txtBiko.Tag = 7
            .txtRegi.Tag = 8
            .txtDDate.Tag = 9
            .txtDenp.Tag = 10
            .chkReceipt.Tag = 2
            mctrlKey(1) = .cboKUBUN
            mctrlKey(2) = .chkPrint
            mctrlKey(3) = .txtTenpo
            mctrlKey(4) = .txt顧客
            mctrlKey(5) = .txt客層
            mctrlKey(6) = .txtTanto
            mctrlKey(7) = .txtBiko
            mctrlKey(8) = .txtRegi
            mctrlKey(9) = .txtDDate
            mctrlKey(10) = .txtDenp
        End With
    End Sub
#End Region

#Region "初期表示処理：ファンクションパネル"
    ''' <summary>
    ''' Sets label, caption, colours and enabled state for each function key, then copies the
    ''' enabled flags into the caller's array. Slots 1 to 12 are F1 to F12 and slots 13 to 24 are a
    ''' second set labelled F1 to F12 again. After this call only slots 0, 1, 13, 15 and 17 are
    ''' enabled; the others start disabled.
    ''' </summary>
    Private Sub subInit_FuncPanel(ByRef blnFkeyUse() As Boolean)

        Dim intCnt As Integer

        With CntFP
            .mcntFP_Init()

            '/* ファンクションキー表示初期化 */
            .mcntFPintF_FUNC(0) = True
            .mcntFPintF_FUNC(1) = True
            .mcntFPstrL_NAME(1) = "F1"                              '/* ファンクション１は無条件*/
            .mcntFPstrB_NAME(1) = "終了"
            .mcntFPcolBColor(1) = Color.LightCoral
            .mcntFPcolFColor(1) = Color.Black

            .mcntFPintF_FUNC(3) = False                             ' F3
            .mcntFPstrL_NAME(3) = "F3"
            .mcntFPstrB_NAME(3) = "中止"
            .mcntFPcolBColor(3) = Color.LightPink
            .mcntFPcolFColor(3) = Color.Red

            .mcntFPintF_FUNC(5) = False                             ' F5
            .mcntFPstrL_NAME(5) = "F5"
            .mcntFPstrB_NAME(5) = "会計"
            .mcntFPcolBColor(5) = gcolB会計
            .mcntFPcolFColor(5) = gcolF会計

            .mcntFPintF_FUNC(6) = False                             ' F6
            .mcntFPstrL_NAME(6) = "F6"
            .mcntFPstrB_NAME(6) = "新規"
            .mcntFPcolBColor(6) = gcolB新規
            .mcntFPcolFColor(6) = gcolF新規

            .mcntFPintF_FUNC(7) = False                             ' F7
            .mcntFPstrL_NAME(7) = "F7"
            .mcntFPstrB_NAME(7) = "変更"
            .mcntFPcolBColor(7) = gcolB変更
            .mcntFPcolFColor(7) = gcolF変更

            .mcntFPintF_FUNC(8) = False                             ' F8
            .mcntFPstrL_NAME(8) = "F8"
            .mcntFPstrB_NAME(8) = "削除"
            .mcntFPcolBColor(8) = gcolB削除
            .mcntFPcolFColor(8) = gcolF削除

            .mcntFPintF_FUNC(9) = False                             ' F9
            .mcntFPstrL_NAME(9) = "F9"
            .mcntFPstrB_NAME(9) = "印刷"
            .mcntFPcolBColor(9) = gcolB印字
            .mcntFPcolFColor(9) = gcolF印字

            .mcntFPintF_FUNC(10) = False                             ' F10
            .mcntFPstrL_NAME(10) = "F10"
            .mcntFPstrB_NAME(10) = "税変換"
            .mcntFPcolBColor(10) = gcolB変更
            .mcntFPcolFColor(10) = gcolF変更

            .mcntFPintF_FUNC(11) = False                             ' F11
            .mcntFPstrL_NAME(11) = "F11"
            .mcntFPstrB_NAME(11) = "検索"
            .mcntFPcolBColor(11) = Color.LightGray
            .mcntFPcolFColor(11) = Color.Black

            .mcntFPintF_FUNC(12) = False                             ' F12
            .mcntFPstrL_NAME(12) = "F12"
            .mcntFPstrB_NAME(12) = gstrFunc12Nm
            .mcntFPcolBColor(12) = Color.WhiteSmoke
            .mcntFPcolFColor(12) = Color.DarkGreen


            .mcntFPintF_FUNC(13) = True
            ' The trailing space keeps the second-set label text distinct from the first set's
            ' "F1".
            .mcntFPstrL_NAME(13) = "F1 "
            .mcntFPstrB_NAME(13) = "担当者"
            .mcntFPcolBColor(13) = Color.LightGray
            .mcntFPcolFColor(13) = Color.Black

            .mcntFPintF_FUNC(15) = True
            .mcntFPstrL_NAME(15) = "F3 "
            .mcntFPstrB_NAME(15) = "印刷ｸﾘｱ"
            .mcntFPcolBColor(15) = Color.LightPink
            .mcntFPcolFColor(15) = Color.Red

            .mcntFPintF_FUNC(17) = True
            .mcntFPstrL_NAME(17) = "F5 "
            .mcntFPstrB_NAME(17) = "設定"
            .mcntFPcolBColor(17) = Color.LightGray
            .mcntFPcolFColor(17) = Color.Black

            .mcntFPintF_FUNC(19) = False                             ' F7
            .mcntFPstrL_NAME(19) = "F7"
            .mcntFPstrB_NAME(19) = "商品履歴"
            .mcntFPcolBColor(19) = gcolB変更
            .mcntFPcolFColor(19) = gcolF変更

            .mcntFPintF_FUNC(20) = False                             ' F8
            .mcntFPstrL_NAME(20) = "F8"
            .mcntFPstrB_NAME(20) = "顧客履歴"
            .mcntFPcolBColor(20) = gcolB削除
            .mcntFPcolFColor(20) = gcolF削除

            .mcntFPintF_FUNC(21) = False                             ' F9
            .mcntFPstrL_NAME(21) = "F9"
            .mcntFPstrB_NAME(21) = "緊急登録"
            .mcntFPcolBColor(21) = gcolB印字
            .mcntFPcolFColor(21) = gcolF印字

            ' Copies slots 1 to 24, so the caller's array must allow index 24; slot 0 is not
            ' copied.
            For intCnt = 1 To 24
                blnFkeyUse(intCnt) = .mcntFPintF_FUNC(intCnt)
            Next intCnt

        End With

    End Sub
#End Region

#Region "初期表示処理：コントロールプロパティー"
    ''' <summary>
    ''' Styles the detail grid. Both gradient colours are the same, so alternating rows get a flat
    ''' light cyan. Enter is bound to move to the next cell, and editing starts on a keystroke or
    ''' shortcut key.
    ''' </summary>
    Private Sub subSet_MrsPropaty()
        With mrsMeisai
            .AlternatingRowsDefaultCellStyle.GradientColors = New Color() {System.Drawing.Color.FromArgb(192, 255, 255), System.Drawing.Color.FromArgb(192, 255, 255)}
            .AlternatingRowsDefaultCellStyle.GradientDirection = GrapeCity.Win.MultiRow.GradientDirection.Center
            .AlternatingRowsDefaultCellStyle.GradientStyle = GrapeCity.Win.MultiRow.GradientStyle.Vertical
            .ShortcutKeyManager.Register(GrapeCity.Win.MultiRow.SelectionActions.MoveToNextCell, Keys.Enter)
            .EditMode = GrapeCity.Win.MultiRow.EditMode.EditOnKeystrokeOrShortcutKey

            '勝手に行を増やされても困るので、追加できないようにする
            .AllowUserToAddRows = False
        End With
    End Sub
#End Region

End Class
