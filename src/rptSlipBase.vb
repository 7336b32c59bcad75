Option Strict Off
Option Explicit On

Imports GrapeCity.ActiveReports.SectionReportModel

''' <summary>
''' 伝票形式の帳票の共通レイアウト：伝票(グループ)ごとに改ページし、宛先・伝票番号・日付、
''' 明細(品名・数量・単価・金額)、合計・消費税・摘要と税率別の内訳(STaxDt)を印字する
''' </summary>
Public MustInherit Class rptSlipBase
    Inherits GrapeCity.ActiveReports.SectionReport

    ''' <summary>税率別の税額</summary>
    Public STaxDt As DataTable

    ''' <summary>改ページの単位(伝票)を作る式：空白なら伝票番号</summary>
    Protected mstrGroupKey As String = ""

    ''' <summary>
    ''' Sections are built once per instance and only added to the report at the end of the
    ''' constructor, so derived constructors can still add or move controls in them.
    ''' </summary>
    Protected ReadOnly PageHeader As New PageHeader With {.Height = 0.55F}
    ''' <summary>
    ''' Each new DENP (or GROUP_KEY) value starts a new page. The header repeats on a slip's
    ''' continuation pages even when no detail follows.
    ''' </summary>
    Protected ReadOnly GroupHeader1 As New GroupHeader With {.Height = 1.75F, .DataField = "DENP", .NewPage = NewPage.Before, .RepeatStyle = RepeatStyle.OnPageIncludeNoDetail}
    Protected ReadOnly Detail As New Detail With {.Height = 0.26F}
    ''' <summary>
    ''' A derived class may raise this height for extra controls, as rptFenviria does.
    ''' </summary>
    Protected ReadOnly GroupFooter1 As New GroupFooter With {.Height = 1.3F}
    Protected ReadOnly PageFooter As New PageFooter With {.Height = 0.2F}

    Protected Const C_STYLE As String = "font-family: ＭＳ ゴシック; font-size: 10pt"
    Protected Const C_STYLE_RIGHT As String = "font-family: ＭＳ ゴシック; font-size: 10pt; text-align: right"

    ''' <summary>
    ''' blnDetail:明細を印字する  sngWidth:印字幅(インチ)
    ''' </summary>
    Protected Sub New(ByVal strTitle As String, ByVal blnDetail As Boolean, ByVal sngWidth As Single)
        MyBase.New()
        ' Uses 0.4-inch margins on every side, while PrintWidth sets how wide the body is.
        Me.PageSettings.Margins.Left = 0.4F
        Me.PageSettings.Margins.Right = 0.4F
        Me.PageSettings.Margins.Top = 0.4F
        Me.PageSettings.Margins.Bottom = 0.4F
        Me.PrintWidth = sngWidth

        'タイトル(TITLE 列があればそれ)・ページ
        PageHeader.Controls.Add(If(strTitle = "", CType(fncText("TITLE", 0, 0, sngWidth, 0.4F, "font-family: ＭＳ 明朝; font-size: 16pt; font-weight: bold; text-align: center"), ARControl),
                                    New Label With {.Text = strTitle, .Left = 0, .Top = 0, .Width = sngWidth, .Height = 0.4F, .Style = "font-family: ＭＳ 明朝; font-size: 16pt; font-weight: bold; text-align: center"}))
        ' The page count runs per GroupHeader1 group, so each slip restarts at "Page: 1". The
        ' quoted text in the format prints literally before the number.
        PageHeader.Controls.Add(New TextBox With {.Left = sngWidth - 1.0F, .Top = 0.1F, .Width = 1.0F, .Height = 0.2F, .Style = C_STYLE_RIGHT,
                                                  .SummaryType = SummaryType.PageCount, .SummaryRunning = SummaryRunning.Group, .SummaryGroup = "GroupHeader1", .OutputFormat = "'Page: '0"})

        '宛先・伝票
        GroupHeader1.Controls.AddRange(New ARControl() {
            fncText("KMF_NM", 0, 0, 3.6F, 0.3F, "font-family: ＭＳ 明朝; font-size: 13pt; font-weight: bold"),
            fncText("KMF_ZIPCD", 0, 0.35F, 3.6F, 0.2F, C_STYLE), fncText("KMF_ADDR", 0, 0.55F, 3.6F, 0.2F, C_STYLE),
            fncText("KMF_TEL", 0, 0.75F, 3.6F, 0.2F, C_STYLE),
            fncLabel("伝票番号", sngWidth - 2.6F, 0), fncText("DENP", sngWidth - 1.6F, 0, 1.6F, 0.2F, C_STYLE_RIGHT),
            fncLabel("伝票日付", sngWidth - 2.6F, 0.2F), fncText("DDATE", sngWidth - 1.6F, 0.2F, 1.6F, 0.2F, C_STYLE_RIGHT, "0000/00/00"),
            fncLabel("区分", sngWidth - 2.6F, 0.4F), fncText("KUBN_NM", sngWidth - 1.6F, 0.4F, 1.6F, 0.2F, C_STYLE_RIGHT),
            fncLabel("担当", sngWidth - 2.6F, 0.6F), fncText("TANTO_NM", sngWidth - 1.6F, 0.6F, 1.6F, 0.2F, C_STYLE_RIGHT),
            New Label With {.Name = "lblCompany", .Left = sngWidth - 2.6F, .Top = 0.85F, .Width = 2.6F, .Height = 0.2F, .Style = C_STYLE},
            fncText("TENPO_NM", sngWidth - 2.6F, 1.05F, 2.6F, 0.2F, C_STYLE)})
        If blnDetail Then
            ' Column headings and detail boxes are added only when details print. The name column
            ' shows BUMON_NM when FLG_NM is 0, else JAN_NM. The unit price is URKEI_N / KOSU (e.g.
            ' 1500 / 3 = 500), and falls back to URKIN_N when KOSU is 0, so there is no division
            ' by zero.
            GroupHeader1.Controls.AddRange(New ARControl() {
                fncLabel("品　　名", 0, 1.5F), fncLabel("数量", sngWidth - 3.0F, 1.5F), fncLabel("単価", sngWidth - 2.0F, 1.5F),
                fncLabel("金額", sngWidth - 1.0F, 1.5F),
                New Line With {.X1 = 0, .X2 = sngWidth, .Y1 = 1.72F, .Y2 = 1.72F}})

            '明細
            Detail.Controls.AddRange(New ARControl() {
                fncText("= FLG_NM = 0 ? BUMON_NM : JAN_NM", 0, 0.03F, sngWidth - 3.1F, 0.2F, C_STYLE),
                fncText("KOSU", sngWidth - 3.0F, 0.03F, 0.9F, 0.2F, C_STYLE_RIGHT, "#,##0.##"),
                fncText("= KOSU=0 ? URKIN_N : URKEI_N /KOSU", sngWidth - 2.0F, 0.03F, 0.9F, 0.2F, C_STYLE_RIGHT, "#,##0"),
                fncText("=URKEI_N", sngWidth - 1.0F, 0.03F, 1.0F, 0.2F, C_STYLE_RIGHT, "#,##0"),
                New Line With {.X1 = 0, .X2 = sngWidth, .Y1 = 0.25F, .Y2 = 0.25F}})
        Else
            ' Rows still pass through the Detail band but take no space.
            Detail.Height = 0
        End If

        '合計・消費税・摘要・税率別内訳
        GroupFooter1.Controls.AddRange(New ARControl() {
            fncLabel("摘要", 0, 0.05F), fncText("MEMO1", 0.6F, 0.05F, 3.0F, 0.2F, C_STYLE),
            fncText("TAX_TEXT", 0, 0.35F, 3.6F, 0.9F, C_STYLE),
            fncLabel("小計値引", sngWidth - 2.6F, 0.05F), fncText("S_NEBK", sngWidth - 1.6F, 0.05F, 1.6F, 0.2F, C_STYLE_RIGHT, "#,##0"),
            fncLabel("消費税", sngWidth - 2.6F, 0.3F), fncText("=TAX+UTIZEI", sngWidth - 1.6F, 0.3F, 1.6F, 0.2F, C_STYLE_RIGHT, "#,##0"),
            fncLabel("合計金額", sngWidth - 2.6F, 0.55F), fncText("TURIAGE", sngWidth - 1.6F, 0.55F, 1.6F, 0.2F, "font-family: ＭＳ ゴシック; font-size: 12pt; font-weight: bold; text-align: right", "#,##0")})
        ' Index 2 is TAX_TEXT (after the 摘要 label and MEMO1), so this depends on the AddRange
        ' order above. MultiLine lets its CR-LF separated lines print.
        DirectCast(GroupFooter1.Controls(2), TextBox).MultiLine = True

        ' Sections are added in print order: page header, group header, detail, group footer, page
        ' footer.
        Me.Sections.Add(PageHeader)
        Me.Sections.Add(GroupHeader1)
        Me.Sections.Add(Detail)
        Me.Sections.Add(GroupFooter1)
        Me.Sections.Add(PageFooter)
    End Sub

    ''' <summary>
    ''' strField may be a column name or an expression starting with "=". An empty strFormat prints
    ''' the value unformatted.
    ''' </summary>
    Protected Shared Function fncText(ByVal strField As String, ByVal x As Single, ByVal y As Single, ByVal w As Single, ByVal h As Single,
                                      ByVal strStyle As String, Optional ByVal strFormat As String = "") As TextBox
        Return New TextBox With {.DataField = strField, .Left = x, .Top = y, .Width = w, .Height = h, .Style = strStyle, .OutputFormat = strFormat}
    End Function

    ''' <summary>
    ''' Every label is 1.0 inch by 0.2 inch in C_STYLE.
    ''' </summary>
    Protected Shared Function fncLabel(ByVal strText As String, ByVal x As Single, ByVal y As Single) As Label
        Return New Label With {.Text = strText, .Left = x, .Top = y, .Width = 1.0F, .Height = 0.2F, .Style = C_STYLE}
    End Function

    ''' <summary>
    ''' 印字データを写し、伝票ごとの税率別の内訳(TAX_TEXT)と会社名を加える
    ''' </summary>
    Private Sub rptSlipBase_DataInitialize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.DataInitialize
        ' Works on a copy, so the caller's table gains no columns. DataSource must already hold a
        ' DataTable when the report runs.
        Dim dtbData As DataTable = CType(Me.DataSource, DataTable).Copy()
        If Not dtbData.Columns.Contains("TAX_TEXT") Then dtbData.Columns.Add("TAX_TEXT", GetType(String))
        ' With a key expression, a computed GROUP_KEY column is added and GroupHeader1 groups on
        ' it instead of DENP.
        If mstrGroupKey <> "" Then
            dtbData.Columns.Add("GROUP_KEY", GetType(String), mstrGroupKey)
            GroupHeader1.DataField = "GROUP_KEY"
        End If
        For Each row As DataRow In dtbData.Rows
            Dim strText As String = ""
            If STaxDt IsNot Nothing Then
                ' Values go into the filter unquoted, so KUBN, DDATE and DENP must be numbers,
                ' e.g. "KUBN = 1 AND DDATE = 20240315 AND DENP = 101". Rows sort by TAXRATE
                ' descending, so 10% prints before 8%.
                For Each rowTax As DataRow In STaxDt.Select(String.Format("KUBN = {0} AND DDATE = {1} AND DENP = {2}", row("KUBN"), row("DDATE"), row("DENP")), "TAXRATE DESC")
                    ' Builds one line per rate: the rate right-aligned in 2 characters, the summed
                    ' taxed amounts padded to 10 and the summed tax padded to 8, all with
                    ' thousands separators. For example, TAXRATE 10 with amounts 1000 and 200
                    ' shows 1,200.
                    strText &= String.Format("{0,2}%対象 {1,10:#,##0}  消費税 {2,8:#,##0}", rowTax("TAXRATE"), CDec(rowTax("STaxedAmount")) + CDec(rowTax("UTaxedAmount")),
                                             CDec(rowTax("STax")) + CDec(rowTax("UTax"))) & vbCrLf
                Next
            End If
            ' Every row of a slip gets the same text. It stays empty when STaxDt is not set or has
            ' no matching rows.
            row("TAX_TEXT") = strText
        Next
        ' The report then reads the copy, which carries TAX_TEXT and any GROUP_KEY.
        Me.DataSource = dtbData

        ' First throws if no label named lblCompany exists; the constructor adds it to
        ' GroupHeader1.
        Dim lbl As Label = GroupHeader1.Controls.OfType(Of Label)().First(Function(c) c.Name = "lblCompany")
        lbl.Text = gobjSystem.mudtSYSTM(0).mstrNM
    End Sub

End Class
