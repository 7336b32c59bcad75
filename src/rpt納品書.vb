' Lays out a delivery slip as an ActiveReports section report, reading its rows from gdtbPrint.
' DataInitialize groups rows by DENP, fills the company header and registers the unbound TANI_NM
' field. FetchData then moves the mintI cursor and supplies each row's unit name. Detail_Format
' counts lines in mintLineCnt to force page breaks, and the group footer resets that count for the
' next slip.
Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.Document.Section
Imports GrapeCity.ActiveReports.SectionReportModel

Public Class rpt納品書
    Dim mintLineCnt As Integer = 0
    ''' <summary>
    ''' Index of the next gdtbPrint row to fetch; it only ever increases.
    ''' </summary>
    Dim mintI As Integer = 0

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New(ByVal blnUpSide As Boolean)
        MyBase.New()
        'この呼び出しは、Visual Basic レポート デザイナで必要です。
        InitializeComponent()
        lbl控え.Visible = blnUpSide
    End Sub


#Region "データの初期化"

    ''' <summary>
    ''' データの初期化
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub rpt納品書_DataInitialize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.DataInitialize

        'グループヘッダー
        With Me.GroupHeader1
            .DataField = "DENP"
            .GroupKeepTogether = GroupKeepTogether.All
            .KeepTogether = False
            ' Rows sharing a DENP value form one slip, and each slip starts on its own page.
            .NewPage = NewPage.Before
            .RepeatStyle = RepeatStyle.OnPageIncludeNoDetail
        End With

        'ページ番号
        With Me.txtPageNum
            .SummaryGroup = "GroupHeader1"
            .SummaryRunning = SummaryRunning.Group
            .SummaryType = SummaryType.PageCount
        End With

        txtBIKO.Text = ""

        '会社名
        With gobjSystem.mudtSYSTM(0)
            txtCompany.Text = .mstrNM
            txtZIPCD.Text = "〒" & .mstrZIPCD
            txtADDR.Text = .mstrADDR1 & .mstrADDR2
            txtTEL.Text = .mstrTEL
        End With

        ' TANI_NM is not in the data source, so it is added here and filled in FetchData.
        Me.Fields.Add("TANI_NM")
    End Sub
#End Region

#Region "FETCHイベント"
    ''' <summary>
    ''' FETCHイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="eArgs"></param>
    ''' <remarks></remarks>
    Private Sub rpt納品書_FetchData(ByVal sender As Object, ByVal eArgs As GrapeCity.ActiveReports.SectionReport.FetchEventArgs) Handles Me.FetchData

        Dim strTANI_NM As String = ""

        ' Past the last row, EOF ends the report; an empty gdtbPrint ends it at once.
        If Me.mintI > gdtbPrint.Rows.Count - 1 Then
            eArgs.EOF = True
            Exit Sub
        End If
        With gdtbPrint.Rows(mintI)
            strTANI_NM = fncGetNM_MyTable(gdtbTANI, .Item("TANI"))
            ' The lookup's not-found text prints as a blank unit name.
            If strTANI_NM = "未登録" Then
                strTANI_NM = ""
            End If

            Me.Fields.Item("TANI_NM").Value = strTANI_NM
        End With

        Me.mintI += 1
        eArgs.EOF = False
    End Sub

#End Region


#Region "ラインカウントをする"
    ''' <summary>
    ''' ラインカウントをする
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Detail_Format(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Detail.Format

        mintLineCnt += 1

        ' Example: rows 1 to 9 keep NewPage at None, and the 10th sets After and zeroes the count,
        ' so a page holds at most ten rows.
        If mintLineCnt < 10 Then
            Me.Detail.NewPage = GrapeCity.ActiveReports.SectionReportModel.NewPage.None
            Exit Sub
        Else
            Me.Detail.NewPage = GrapeCity.ActiveReports.SectionReportModel.NewPage.After
            mintLineCnt = 0
        End If
    End Sub

#End Region

#Region "改ページするとき"
    Private Sub GroupFooter1_AfterPrint(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupFooter1.AfterPrint
        mintLineCnt = 0
    End Sub
#End Region

End Class
