<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class rpt納品書
    Inherits GrapeCity.ActiveReports.SectionReport

    'セクション レポートは、コンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overloads Overrides Sub Dispose(disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    Private WithEvents PageHeader As GrapeCity.ActiveReports.SectionReportModel.PageHeader
    Private WithEvents Detail As GrapeCity.ActiveReports.SectionReportModel.Detail
    Private WithEvents PageFooter As GrapeCity.ActiveReports.SectionReportModel.PageFooter

    'メモ: 以下のプロシージャは ActiveReports デザイナで必要です。
    'ActiveReports デザイナを使用して変更できます。
    'コード エディタを使用しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(rpt納品書))
        Me.PageHeader = New GrapeCity.ActiveReports.SectionReportModel.PageHeader
        Me.Label1 = New GrapeCity.ActiveReports.SectionReportModel.Label
        Me.lbl控え = New GrapeCity.ActiveReports.SectionReportModel.Label
        Me.Label12 = New GrapeCity.ActiveReports.SectionReportModel.Label
        Me.txtPageNum = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.Line5 = New GrapeCity.ActiveReports.SectionReportModel.Line
        Me.Detail = New GrapeCity.ActiveReports.SectionReportModel.Detail
        Me.txtJAN_NM = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.txtKOSU = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.txtTANI = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.txtURKINS = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.txtURKEIS = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.Line6 = New GrapeCity.ActiveReports.SectionReportModel.Line
        Me.PageFooter = New GrapeCity.ActiveReports.SectionReportModel.PageFooter
        Me.GroupHeader1 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader
        Me.Shape4 = New GrapeCity.ActiveReports.SectionReportModel.Shape
        Me.Label2 = New GrapeCity.ActiveReports.SectionReportModel.Label
        Me.Label3 = New GrapeCity.ActiveReports.SectionReportModel.Label
        Me.Label4 = New GrapeCity.ActiveReports.SectionReportModel.Label
        Me.Label5 = New GrapeCity.ActiveReports.SectionReportModel.Label
        Me.Label6 = New GrapeCity.ActiveReports.SectionReportModel.Label
        Me.Label7 = New GrapeCity.ActiveReports.SectionReportModel.Label
        Me.CrossSectionBox1 = New GrapeCity.ActiveReports.SectionReportModel.CrossSectionBox
        Me.CrossSectionLine1 = New GrapeCity.ActiveReports.SectionReportModel.CrossSectionLine
        Me.CrossSectionLine2 = New GrapeCity.ActiveReports.SectionReportModel.CrossSectionLine
        Me.CrossSectionLine3 = New GrapeCity.ActiveReports.SectionReportModel.CrossSectionLine
        Me.CrossSectionLine4 = New GrapeCity.ActiveReports.SectionReportModel.CrossSectionLine
        Me.CrossSectionLine5 = New GrapeCity.ActiveReports.SectionReportModel.CrossSectionLine
        Me.Line3 = New GrapeCity.ActiveReports.SectionReportModel.Line
        Me.txtCompany = New GrapeCity.ActiveReports.SectionReportModel.Label
        Me.txtZIPCD = New GrapeCity.ActiveReports.SectionReportModel.Label
        Me.txtADDR = New GrapeCity.ActiveReports.SectionReportModel.Label
        Me.txtTEL = New GrapeCity.ActiveReports.SectionReportModel.Label
        Me.Label13 = New GrapeCity.ActiveReports.SectionReportModel.Label
        Me.txtDENP = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.txtDDate = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.Label14 = New GrapeCity.ActiveReports.SectionReportModel.Label
        Me.GroupFooter1 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter
        Me.Shape1 = New GrapeCity.ActiveReports.SectionReportModel.Shape
        Me.Label8 = New GrapeCity.ActiveReports.SectionReportModel.Label
        Me.txtBIKO = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.Shape2 = New GrapeCity.ActiveReports.SectionReportModel.Shape
        Me.Line2 = New GrapeCity.ActiveReports.SectionReportModel.Line
        Me.Label9 = New GrapeCity.ActiveReports.SectionReportModel.Label
        Me.Label10 = New GrapeCity.ActiveReports.SectionReportModel.Label
        Me.Label11 = New GrapeCity.ActiveReports.SectionReportModel.Label
        Me.Line4 = New GrapeCity.ActiveReports.SectionReportModel.Line
        Me.Shape3 = New GrapeCity.ActiveReports.SectionReportModel.Shape
        Me.Line1 = New GrapeCity.ActiveReports.SectionReportModel.Line
        Me.txtTURIAGE = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.txtTAX = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.Line7 = New GrapeCity.ActiveReports.SectionReportModel.Line
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lbl控え, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPageNum, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtJAN_NM, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtKOSU, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTANI, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtURKINS, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtURKEIS, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCompany, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtZIPCD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtADDR, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTEL, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDENP, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBIKO, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTURIAGE, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTAX, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'PageHeader
        '
        Me.PageHeader.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Label1, Me.lbl控え, Me.Label12, Me.txtPageNum, Me.Line5})
        Me.PageHeader.Height = 0.2755905!
        Me.PageHeader.Name = "PageHeader"
        '
        'Label1
        '
        Me.Label1.Height = 0.3149607!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 3.070866!
        Me.Label1.Name = "Label1"
        Me.Label1.Style = "font-family: ＭＳ 明朝; font-size: 15.75pt; font-weight: bold; text-align: right; ddo" & _
            "-char-set: 128"
        Me.Label1.Text = "納品書"
        Me.Label1.Top = 0!
        Me.Label1.Width = 0.8661418!
        '
        'lbl控え
        '
        Me.lbl控え.Height = 0.2291667!
        Me.lbl控え.HyperLink = Nothing
        Me.lbl控え.Left = 3.937008!
        Me.lbl控え.Name = "lbl控え"
        Me.lbl控え.Style = "font-family: ＭＳ 明朝; font-size: 15.75pt; font-weight: bold; ddo-char-set: 128"
        Me.lbl控え.Text = "（控）"
        Me.lbl控え.Top = 0!
        Me.lbl控え.Width = 0.7874015!
        '
        'Label12
        '
        Me.Label12.Height = 0.1818406!
        Me.Label12.HyperLink = Nothing
        Me.Label12.Left = 6.574804!
        Me.Label12.Name = "Label12"
        Me.Label12.Style = "font-family: ＭＳ 明朝; font-size: 10.5pt; text-align: left; ddo-char-set: 128"
        Me.Label12.Text = "Page:"
        Me.Label12.Top = 0.03937008!
        Me.Label12.Width = 0.4330703!
        '
        'txtPageNum
        '
        Me.txtPageNum.Height = 0.1875!
        Me.txtPageNum.Left = 7.047245!
        Me.txtPageNum.Name = "txtPageNum"
        Me.txtPageNum.OutputFormat = resources.GetString("txtPageNum.OutputFormat")
        Me.txtPageNum.Style = "font-size: 11.25pt; text-align: right"
        Me.txtPageNum.Text = "12"
        Me.txtPageNum.Top = 0.03937008!
        Me.txtPageNum.Width = 0.5118113!
        '
        'Line5
        '
        Me.Line5.Height = 0!
        Me.Line5.Left = 6.574804!
        Me.Line5.LineWeight = 1.0!
        Me.Line5.Name = "Line5"
        Me.Line5.Top = 0.2362205!
        Me.Line5.Width = 0.9842501!
        Me.Line5.X1 = 6.574804!
        Me.Line5.X2 = 7.559054!
        Me.Line5.Y1 = 0.2362205!
        Me.Line5.Y2 = 0.2362205!
        '
        'Detail
        '
        Me.Detail.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.txtJAN_NM, Me.txtKOSU, Me.txtTANI, Me.txtURKINS, Me.txtURKEIS, Me.Line6})
        Me.Detail.Height = 0.2362205!
        Me.Detail.Name = "Detail"
        '
        'txtJAN_NM
        '
        Me.txtJAN_NM.CanGrow = False
        Me.txtJAN_NM.DataField = "= FLG_NM = 0 ? BUMON_NM : JAN_NM"
        Me.txtJAN_NM.Height = 0.1574803!
        Me.txtJAN_NM.Left = 0.1181098!
        Me.txtJAN_NM.MultiLine = False
        Me.txtJAN_NM.Name = "txtJAN_NM"
        Me.txtJAN_NM.Style = "font-family: ＭＳ Ｐゴシック; font-size: 9.75pt; text-align: left; vertical-align: bo" & _
            "ttom; ddo-char-set: 128"
        Me.txtJAN_NM.Text = "123456789A123456789B1423456789C123456789D"
        Me.txtJAN_NM.Top = 0.03937008!
        Me.txtJAN_NM.Width = 2.834646!
        '
        'txtKOSU
        '
        Me.txtKOSU.DataField = "KOSU"
        Me.txtKOSU.Height = 0.1574803!
        Me.txtKOSU.Left = 3.031496!
        Me.txtKOSU.Name = "txtKOSU"
        Me.txtKOSU.OutputFormat = resources.GetString("txtKOSU.OutputFormat")
        Me.txtKOSU.Style = "font-size: 11.25pt; text-align: right; vertical-align: bottom"
        Me.txtKOSU.Text = "-123,456"
        Me.txtKOSU.Top = 0.03937008!
        Me.txtKOSU.Width = 0.6875!
        '
        'txtTANI
        '
        Me.txtTANI.DataField = "TANI_NM"
        Me.txtTANI.Height = 0.1574803!
        Me.txtTANI.Left = 3.818897!
        Me.txtTANI.Name = "txtTANI"
        Me.txtTANI.OutputFormat = resources.GetString("txtTANI.OutputFormat")
        Me.txtTANI.Style = "font-family: ＭＳ Ｐゴシック; font-size: 9.75pt; text-align: left; vertical-align: bot" & _
            "tom; ddo-char-set: 128"
        Me.txtTANI.Text = "個"
        Me.txtTANI.Top = 0.03937008!
        Me.txtTANI.Width = 0.4330707!
        '
        'txtURKINS
        '
        Me.txtURKINS.DataField = "= KOSU=0 ? URKIN_N : URKEI_N /KOSU"
        Me.txtURKINS.Height = 0.1574803!
        Me.txtURKINS.Left = 4.291338!
        Me.txtURKINS.Name = "txtURKINS"
        Me.txtURKINS.OutputFormat = resources.GetString("txtURKINS.OutputFormat")
        Me.txtURKINS.Style = "font-size: 11.25pt; text-align: right; vertical-align: bottom"
        Me.txtURKINS.Text = "1,234,567"
        Me.txtURKINS.Top = 0.03937008!
        Me.txtURKINS.Width = 0.7874017!
        '
        'txtURKEIS
        '
        Me.txtURKEIS.DataField = "=URKEI_N"
        Me.txtURKEIS.Height = 0.1574803!
        Me.txtURKEIS.Left = 5.157481!
        Me.txtURKEIS.Name = "txtURKEIS"
        Me.txtURKEIS.OutputFormat = resources.GetString("txtURKEIS.OutputFormat")
        Me.txtURKEIS.Style = "font-size: 11.25pt; text-align: right; vertical-align: bottom"
        Me.txtURKEIS.Text = "1,234,567"
        Me.txtURKEIS.Top = 0.03937008!
        Me.txtURKEIS.Width = 0.9055116!
        '
        'Line6
        '
        Me.Line6.Height = 0!
        Me.Line6.Left = 0.05196851!
        Me.Line6.LineWeight = 1.0!
        Me.Line6.Name = "Line6"
        Me.Line6.Top = 0.2362205!
        Me.Line6.Width = 7.507086!
        Me.Line6.X1 = 0.05196851!
        Me.Line6.X2 = 7.559055!
        Me.Line6.Y1 = 0.2362205!
        Me.Line6.Y2 = 0.2362205!
        '
        'PageFooter
        '
        Me.PageFooter.Height = 0!
        Me.PageFooter.Name = "PageFooter"
        '
        'GroupHeader1
        '
        Me.GroupHeader1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Shape4, Me.Label2, Me.Label3, Me.Label4, Me.Label5, Me.Label6, Me.Label7, Me.CrossSectionBox1, Me.CrossSectionLine1, Me.CrossSectionLine2, Me.CrossSectionLine3, Me.CrossSectionLine4, Me.CrossSectionLine5, Me.Line3, Me.txtCompany, Me.txtZIPCD, Me.txtADDR, Me.txtTEL, Me.Label13, Me.txtDENP, Me.txtDDate, Me.Label14})
        Me.GroupHeader1.Height = 1.677084!
        Me.GroupHeader1.Name = "GroupHeader1"
        '
        'Shape4
        '
        Me.Shape4.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Shape4.Height = 0.2477033!
        Me.Shape4.Left = 0.03937009!
        Me.Shape4.Name = "Shape4"
        Me.Shape4.RoundingRadius = 60.0!
        Me.Shape4.Style = GrapeCity.ActiveReports.SectionReportModel.ShapeType.RoundRect
        Me.Shape4.Top = 1.102362!
        Me.Shape4.Width = 1.377953!
        '
        'Label2
        '
        Me.Label2.Height = 0.1818406!
        Me.Label2.HyperLink = Nothing
        Me.Label2.Left = 0.944882!
        Me.Label2.Name = "Label2"
        Me.Label2.Style = "font-family: ＭＳ 明朝; font-size: 9.75pt; text-align: center; ddo-char-set: 128"
        Me.Label2.Text = "品　　　　名"
        Me.Label2.Top = 1.456693!
        Me.Label2.Width = 1.192011!
        '
        'Label3
        '
        Me.Label3.Height = 0.1818406!
        Me.Label3.HyperLink = Nothing
        Me.Label3.Left = 3.031496!
        Me.Label3.Name = "Label3"
        Me.Label3.Style = "font-family: ＭＳ 明朝; font-size: 9.75pt; text-align: center; ddo-char-set: 128"
        Me.Label3.Text = "数　量"
        Me.Label3.Top = 1.456693!
        Me.Label3.Width = 0.7086616!
        '
        'Label4
        '
        Me.Label4.Height = 0.1818406!
        Me.Label4.HyperLink = Nothing
        Me.Label4.Left = 3.818898!
        Me.Label4.Name = "Label4"
        Me.Label4.Style = "font-family: ＭＳ 明朝; font-size: 9.75pt; text-align: center; ddo-char-set: 128"
        Me.Label4.Text = "単位"
        Me.Label4.Top = 1.456693!
        Me.Label4.Width = 0.4330709!
        '
        'Label5
        '
        Me.Label5.Height = 0.1818406!
        Me.Label5.HyperLink = Nothing
        Me.Label5.Left = 4.291339!
        Me.Label5.Name = "Label5"
        Me.Label5.Style = "font-family: ＭＳ 明朝; font-size: 9.75pt; text-align: center; ddo-char-set: 128"
        Me.Label5.Text = "単　価"
        Me.Label5.Top = 1.456693!
        Me.Label5.Width = 0.7874014!
        '
        'Label6
        '
        Me.Label6.Height = 0.1818406!
        Me.Label6.HyperLink = Nothing
        Me.Label6.Left = 5.157481!
        Me.Label6.Name = "Label6"
        Me.Label6.Style = "font-family: ＭＳ 明朝; font-size: 9.75pt; text-align: center; ddo-char-set: 128"
        Me.Label6.Text = "金　額"
        Me.Label6.Top = 1.456693!
        Me.Label6.Width = 0.9055111!
        '
        'Label7
        '
        Me.Label7.Height = 0.1818406!
        Me.Label7.HyperLink = Nothing
        Me.Label7.Left = 6.181103!
        Me.Label7.Name = "Label7"
        Me.Label7.Style = "font-family: ＭＳ 明朝; font-size: 9.75pt; text-align: center; ddo-char-set: 128"
        Me.Label7.Text = "備　　　　考"
        Me.Label7.Top = 1.456693!
        Me.Label7.Width = 1.456694!
        '
        'CrossSectionBox1
        '
        Me.CrossSectionBox1.Bottom = 0.0!
        Me.CrossSectionBox1.Left = 0.05196851!
        Me.CrossSectionBox1.LineWeight = 1.0!
        Me.CrossSectionBox1.Name = "CrossSectionBox1"
        Me.CrossSectionBox1.Right = 7.559055!
        Me.CrossSectionBox1.Top = 1.417323!
        '
        'CrossSectionLine1
        '
        Me.CrossSectionLine1.Bottom = 0.0!
        Me.CrossSectionLine1.Left = 6.102363!
        Me.CrossSectionLine1.LineWeight = 1.0!
        Me.CrossSectionLine1.Name = "CrossSectionLine1"
        Me.CrossSectionLine1.Top = 1.417323!
        '
        'CrossSectionLine2
        '
        Me.CrossSectionLine2.Bottom = 0.0!
        Me.CrossSectionLine2.Left = 5.118111!
        Me.CrossSectionLine2.LineWeight = 1.0!
        Me.CrossSectionLine2.Name = "CrossSectionLine2"
        Me.CrossSectionLine2.Top = 1.417323!
        '
        'CrossSectionLine3
        '
        Me.CrossSectionLine3.Bottom = 0.0!
        Me.CrossSectionLine3.Left = 4.291339!
        Me.CrossSectionLine3.LineWeight = 1.0!
        Me.CrossSectionLine3.Name = "CrossSectionLine3"
        Me.CrossSectionLine3.Top = 1.417323!
        '
        'CrossSectionLine4
        '
        Me.CrossSectionLine4.Bottom = 0.0!
        Me.CrossSectionLine4.Left = 3.779528!
        Me.CrossSectionLine4.LineWeight = 1.0!
        Me.CrossSectionLine4.Name = "CrossSectionLine4"
        Me.CrossSectionLine4.Top = 1.417323!
        '
        'CrossSectionLine5
        '
        Me.CrossSectionLine5.Bottom = 0.0!
        Me.CrossSectionLine5.Left = 2.992126!
        Me.CrossSectionLine5.LineWeight = 1.0!
        Me.CrossSectionLine5.Name = "CrossSectionLine5"
        Me.CrossSectionLine5.Top = 1.417323!
        '
        'Line3
        '
        Me.Line3.Height = 0!
        Me.Line3.Left = 0.0519685!
        Me.Line3.LineWeight = 1.0!
        Me.Line3.Name = "Line3"
        Me.Line3.Top = 1.653543!
        Me.Line3.Width = 7.507086!
        Me.Line3.X1 = 0.0519685!
        Me.Line3.X2 = 7.559055!
        Me.Line3.Y1 = 1.653543!
        Me.Line3.Y2 = 1.653543!
        '
        'txtCompany
        '
        Me.txtCompany.Height = 0.1818406!
        Me.txtCompany.HyperLink = Nothing
        Me.txtCompany.Left = 5.196851!
        Me.txtCompany.Name = "txtCompany"
        Me.txtCompany.Style = "font-family: ＭＳ 明朝; font-size: 9.75pt; text-align: left; ddo-char-set: 128"
        Me.txtCompany.Text = "サンプル商事株式会社"
        Me.txtCompany.Top = 0.5905512!
        Me.txtCompany.Width = 2.1526!
        '
        'txtZIPCD
        '
        Me.txtZIPCD.Height = 0.1818406!
        Me.txtZIPCD.HyperLink = Nothing
        Me.txtZIPCD.Left = 5.196851!
        Me.txtZIPCD.Name = "txtZIPCD"
        Me.txtZIPCD.Style = "font-family: ＭＳ 明朝; font-size: 11.25pt; text-align: left; ddo-char-set: 128"
        Me.txtZIPCD.Text = "〒000-0000"
        Me.txtZIPCD.Top = 0.8661414!
        Me.txtZIPCD.Width = 2.1526!
        '
        'txtADDR
        '
        Me.txtADDR.Height = 0.1818406!
        Me.txtADDR.HyperLink = Nothing
        Me.txtADDR.Left = 5.196851!
        Me.txtADDR.Name = "txtADDR"
        Me.txtADDR.Style = "font-family: ＭＳ 明朝; font-size: 9.75pt; text-align: left; ddo-char-set: 128"
        Me.txtADDR.Text = "東京都千代田区見本町1-1"
        Me.txtADDR.Top = 1.062993!
        Me.txtADDR.Width = 2.559055!
        '
        'txtTEL
        '
        Me.txtTEL.Height = 0.1818406!
        Me.txtTEL.HyperLink = Nothing
        Me.txtTEL.Left = 5.196851!
        Me.txtTEL.Name = "txtTEL"
        Me.txtTEL.Style = "font-family: ＭＳ 明朝; font-size: 11.25pt; text-align: left; ddo-char-set: 128"
        Me.txtTEL.Text = "(000) 0-0000"
        Me.txtTEL.Top = 1.220473!
        Me.txtTEL.Width = 2.1526!
        '
        'Label13
        '
        Me.Label13.Height = 0.1818406!
        Me.Label13.HyperLink = Nothing
        Me.Label13.Left = 5.787402!
        Me.Label13.Name = "Label13"
        Me.Label13.Style = "font-family: ＭＳ 明朝; font-size: 9.75pt; text-align: center; ddo-char-set: 128"
        Me.Label13.Text = "伝票番号："
        Me.Label13.Top = 0.03937008!
        Me.Label13.Width = 0.7086618!
        '
        'txtDENP
        '
        Me.txtDENP.DataField = "DENP"
        Me.txtDENP.Height = 0.1875!
        Me.txtDENP.Left = 6.496064!
        Me.txtDENP.Name = "txtDENP"
        Me.txtDENP.OutputFormat = resources.GetString("txtDENP.OutputFormat")
        Me.txtDENP.Style = "font-size: 11.25pt; text-align: right"
        Me.txtDENP.Text = "201510000044"
        Me.txtDENP.Top = 0.03937008!
        Me.txtDENP.Width = 1.062992!
        '
        'txtDDate
        '
        Me.txtDDate.DataField = "DDATE"
        Me.txtDDate.Height = 0.1875!
        Me.txtDDate.Left = 6.338583!
        Me.txtDDate.Name = "txtDDate"
        Me.txtDDate.OutputFormat = resources.GetString("txtDDate.OutputFormat")
        Me.txtDDate.Style = "font-size: 11.25pt; text-align: right"
        Me.txtDDate.Text = "2015年10月21日"
        Me.txtDDate.Top = 0.2362205!
        Me.txtDDate.Width = 1.220473!
        '
        'Label14
        '
        Me.Label14.Height = 0.1818406!
        Me.Label14.HyperLink = Nothing
        Me.Label14.Left = 0.3149607!
        Me.Label14.Name = "Label14"
        Me.Label14.Style = "font-family: ＭＳ 明朝; font-size: 9.75pt; font-weight: bold; text-align: center; v" & _
            "ertical-align: middle; ddo-char-set: 128"
        Me.Label14.Text = "納品明細"
        Me.Label14.Top = 1.141732!
        Me.Label14.Width = 0.7874017!
        '
        'GroupFooter1
        '
        Me.GroupFooter1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Shape1, Me.Label8, Me.txtBIKO, Me.Shape2, Me.Line2, Me.Label9, Me.Label10, Me.Label11, Me.Line4, Me.Shape3, Me.Line1, Me.txtTURIAGE, Me.txtTAX, Me.Line7})
        Me.GroupFooter1.Height = 0.9791667!
        Me.GroupFooter1.Name = "GroupFooter1"
        '
        'Shape1
        '
        Me.Shape1.Height = 0.2362205!
        Me.Shape1.Left = 0.03937008!
        Me.Shape1.Name = "Shape1"
        Me.Shape1.RoundingRadius = 60.0!
        Me.Shape1.Style = GrapeCity.ActiveReports.SectionReportModel.ShapeType.RoundRect
        Me.Shape1.Top = 0.08346457!
        Me.Shape1.Width = 7.519685!
        '
        'Label8
        '
        Me.Label8.Height = 0.1818406!
        Me.Label8.HyperLink = Nothing
        Me.Label8.Left = 0.07874016!
        Me.Label8.Name = "Label8"
        Me.Label8.Style = "font-family: ＭＳ 明朝; font-size: 9.75pt; text-align: center; vertical-align: midd" & _
            "le; ddo-char-set: 128"
        Me.Label8.Text = "摘要"
        Me.Label8.Top = 0.1181102!
        Me.Label8.Width = 0.472441!
        '
        'txtBIKO
        '
        Me.txtBIKO.DataField = "MEMO1"
        Me.txtBIKO.Height = 0.1875!
        Me.txtBIKO.Left = 0.6299213!
        Me.txtBIKO.Name = "txtBIKO"
        Me.txtBIKO.Style = "font-family: ＭＳ Ｐゴシック; font-size: 9.75pt; text-align: left; vertical-align: mi" & _
            "ddle; ddo-char-set: 128"
        Me.txtBIKO.Text = "123456789A123456789B1423456789C123456789D"
        Me.txtBIKO.Top = 0.1181102!
        Me.txtBIKO.Width = 6.889765!
        '
        'Shape2
        '
        Me.Shape2.Height = 0.5118111!
        Me.Shape2.Left = 5.314961!
        Me.Shape2.Name = "Shape2"
        Me.Shape2.RoundingRadius = 40.0!
        Me.Shape2.Style = GrapeCity.ActiveReports.SectionReportModel.ShapeType.RoundRect
        Me.Shape2.Top = 0.3937008!
        Me.Shape2.Width = 2.244095!
        '
        'Line2
        '
        Me.Line2.Height = 0!
        Me.Line2.Left = 5.314961!
        Me.Line2.LineWeight = 1.0!
        Me.Line2.Name = "Line2"
        Me.Line2.Top = 0.6692914!
        Me.Line2.Width = 2.244094!
        Me.Line2.X1 = 5.314961!
        Me.Line2.X2 = 7.559055!
        Me.Line2.Y1 = 0.6692914!
        Me.Line2.Y2 = 0.6692914!
        '
        'Label9
        '
        Me.Label9.Height = 0.1818406!
        Me.Label9.HyperLink = Nothing
        Me.Label9.Left = 6.692914!
        Me.Label9.Name = "Label9"
        Me.Label9.Style = "font-family: ＭＳ 明朝; font-size: 9.75pt; text-align: center; ddo-char-set: 128"
        Me.Label9.Text = "内消費税額"
        Me.Label9.Top = 0.472441!
        Me.Label9.Width = 0.7086618!
        '
        'Label10
        '
        Me.Label10.Height = 0.1818406!
        Me.Label10.HyperLink = Nothing
        Me.Label10.Left = 5.590551!
        Me.Label10.Name = "Label10"
        Me.Label10.Style = "font-family: ＭＳ 明朝; font-size: 9.75pt; text-align: center; ddo-char-set: 128"
        Me.Label10.Text = "合計金額"
        Me.Label10.Top = 0.472441!
        Me.Label10.Width = 0.7086618!
        '
        'Label11
        '
        Me.Label11.Height = 0.1818406!
        Me.Label11.HyperLink = Nothing
        Me.Label11.Left = 0.2755906!
        Me.Label11.Name = "Label11"
        Me.Label11.Style = "font-family: ＭＳ 明朝; font-size: 9.75pt; text-align: left; ddo-char-set: 128"
        Me.Label11.Text = "上記の通り納品致しましたのでご査収ください。"
        Me.Label11.Top = 0.4330709!
        Me.Label11.Width = 3.031496!
        '
        'Line4
        '
        Me.Line4.Height = 0.5118111!
        Me.Line4.Left = 6.496064!
        Me.Line4.LineWeight = 1.0!
        Me.Line4.Name = "Line4"
        Me.Line4.Top = 0.3937008!
        Me.Line4.Width = 0!
        Me.Line4.X1 = 6.496064!
        Me.Line4.X2 = 6.496064!
        Me.Line4.Y1 = 0.3937008!
        Me.Line4.Y2 = 0.9055119!
        '
        'Shape3
        '
        Me.Shape3.Height = 0.5125492!
        Me.Shape3.Left = 3.818898!
        Me.Shape3.Name = "Shape3"
        Me.Shape3.RoundingRadius = 9.999999!
        Me.Shape3.Top = 0.3937008!
        Me.Shape3.Width = 1.336286!
        '
        'Line1
        '
        Me.Line1.Height = 0.5118111!
        Me.Line1.Left = 4.48819!
        Me.Line1.LineWeight = 1.0!
        Me.Line1.Name = "Line1"
        Me.Line1.Top = 0.3937008!
        Me.Line1.Width = 0!
        Me.Line1.X1 = 4.48819!
        Me.Line1.X2 = 4.48819!
        Me.Line1.Y1 = 0.3937008!
        Me.Line1.Y2 = 0.9055119!
        '
        'txtTURIAGE
        '
        Me.txtTURIAGE.DataField = "TURIAGE"
        Me.txtTURIAGE.Height = 0.1875!
        Me.txtTURIAGE.Left = 5.511811!
        Me.txtTURIAGE.Name = "txtTURIAGE"
        Me.txtTURIAGE.OutputFormat = resources.GetString("txtTURIAGE.OutputFormat")
        Me.txtTURIAGE.Style = "font-size: 11.25pt; text-align: right"
        Me.txtTURIAGE.Text = "1,234,567"
        Me.txtTURIAGE.Top = 0.7086615!
        Me.txtTURIAGE.Width = 0.9055118!
        '
        'txtTAX
        '
        Me.txtTAX.DataField = "=TAX+UTIZEI"
        Me.txtTAX.Height = 0.1875!
        Me.txtTAX.Left = 6.574804!
        Me.txtTAX.Name = "txtTAX"
        Me.txtTAX.OutputFormat = resources.GetString("txtTAX.OutputFormat")
        Me.txtTAX.Style = "font-size: 11.25pt; text-align: right"
        Me.txtTAX.Text = "1,200"
        Me.txtTAX.Top = 0.7086615!
        Me.txtTAX.Width = 0.8661418!
        '
        'Line7
        '
        Me.Line7.Height = 0.2362205!
        Me.Line7.Left = 0.5905511!
        Me.Line7.LineWeight = 1.0!
        Me.Line7.Name = "Line7"
        Me.Line7.Top = 0.07874016!
        Me.Line7.Width = 1.192093E-07!
        Me.Line7.X1 = 0.5905511!
        Me.Line7.X2 = 0.5905512!
        Me.Line7.Y1 = 0.07874016!
        Me.Line7.Y2 = 0.3149607!
        '
        'rpt納品書
        '
        Me.MasterReport = False
        Me.PageSettings.Margins.Bottom = 0.07874016!
        Me.PageSettings.Margins.Left = 0.3149606!
        Me.PageSettings.Margins.Right = 0.0!
        Me.PageSettings.Margins.Top = 0.3937008!
        Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Portrait
        Me.PageSettings.PaperHeight = 11.0!
        Me.PageSettings.PaperWidth = 8.5!
        Me.PrintWidth = 7.782481!
        Me.Sections.Add(Me.PageHeader)
        Me.Sections.Add(Me.GroupHeader1)
        Me.Sections.Add(Me.Detail)
        Me.Sections.Add(Me.GroupFooter1)
        Me.Sections.Add(Me.PageFooter)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-style: normal; text-decoration: none; font-weight: normal; color: Black; font-family" & _
                    ": ""ＭＳ ゴシック""; font-size: 11pt; ddo-char-set: 186", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold; font-family: ""MS UI Gothic""; ddo-char-set: 128", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 14pt; font-weight: bold; font-style: inherit; font-family: ""MS UI Gothic""; ddo-c" & _
                    "har-set: 128", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold; ddo-char-set: 128", "Heading3", "Normal"))
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lbl控え, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPageNum, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtJAN_NM, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtKOSU, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTANI, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtURKINS, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtURKEIS, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCompany, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtZIPCD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtADDR, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTEL, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDENP, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBIKO, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTURIAGE, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTAX, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
    Private WithEvents GroupHeader1 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents GroupFooter1 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Private WithEvents txtJAN_NM As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtKOSU As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Label1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents lbl控え As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label2 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label3 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label4 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label5 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label6 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label7 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents txtTANI As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtURKINS As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtURKEIS As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Label8 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents CrossSectionBox1 As GrapeCity.ActiveReports.SectionReportModel.CrossSectionBox
    Private WithEvents Shape1 As GrapeCity.ActiveReports.SectionReportModel.Shape
    Private WithEvents txtBIKO As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Shape2 As GrapeCity.ActiveReports.SectionReportModel.Shape
    Private WithEvents Line2 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents Label9 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label10 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents CrossSectionLine1 As GrapeCity.ActiveReports.SectionReportModel.CrossSectionLine
    Private WithEvents CrossSectionLine2 As GrapeCity.ActiveReports.SectionReportModel.CrossSectionLine
    Private WithEvents CrossSectionLine3 As GrapeCity.ActiveReports.SectionReportModel.CrossSectionLine
    Private WithEvents CrossSectionLine4 As GrapeCity.ActiveReports.SectionReportModel.CrossSectionLine
    Private WithEvents CrossSectionLine5 As GrapeCity.ActiveReports.SectionReportModel.CrossSectionLine
    Private WithEvents Line3 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents Label11 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Line4 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents Shape3 As GrapeCity.ActiveReports.SectionReportModel.Shape
    Private WithEvents Line1 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents txtTURIAGE As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtTAX As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtCompany As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents txtZIPCD As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents txtADDR As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents txtTEL As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label12 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents txtPageNum As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Line5 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents Label13 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents txtDENP As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtDDate As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Label14 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Shape4 As GrapeCity.ActiveReports.SectionReportModel.Shape
    Private WithEvents Line6 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents Line7 As GrapeCity.ActiveReports.SectionReportModel.Line
End Class
