' Shows report documents in two ActiveReports viewers that fill the same area, and prints
' whichever one is visible. The constructor sets up the form and both viewers, then uses the last
' digit of gintPrintMode to decide which buttons go on each viewer's toolbar. In mode 1 it also
' adds a viewer-switch button and a checkbox asking for the receipt to be printed as well. Load
' picks the starting viewer, and F10, btn3 or btn23 swap the two viewers. subPRINT_Go prints the
' visible document through one print dialog, optionally prints Viewer2 with the same settings,
' logs the print and closes with DialogResult.Yes.
Imports GrapeCity
Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.Viewer.Win
Public Class frmViewH0501

    Public Sub New()

        ' この呼び出しはデザイナーで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。

        Me.StartPosition = FormStartPosition.CenterScreen
        Me.Text = ""
        Me.ControlBox = False '閉じるボタンを使用不可
        Me.MaximizeBox = False '最大化ボタンを使用不可にする
        Me.MinimizeBox = False '最小化ボタンを使用不可にする
        Me.FormBorderStyle = FormBorderStyle.Sizable 'フォームの大きさを変更できるようにする
        ' F1, F9 and F10 reach frmVieW_KeyDown only because KeyPreview lets the form see keys
        ' before the focused viewer does.
        Me.KeyPreview = True

        'ズーム設定
        Me.Viewer1.ReportViewer.Zoom = 0.88
        Me.Viewer2.ReportViewer.Zoom = 0.88

        'フォームの幅と高さの設定
        Me.Width = 1021
        Me.Height = 747

        'ViewerのDcok設定
        Me.Viewer1.Dock = DockStyle.Fill
        Me.Viewer2.Dock = DockStyle.Fill

        'ツールバーの作成
        Dim tlbarMenu1 As ToolStrip = Me.Viewer1.Toolbar.ToolStrip
        Dim tlbarMenu2 As ToolStrip = Me.Viewer2.Toolbar.ToolStrip
        Dim Seperator1 As New ToolStripSeparator

        mchkBox.Text = "領収証も同時に印刷する"
        Dim chkBox As New ToolStripControlHost(mchkBox)
        chkBox.Name = "chkReceipt"

        ' Only the ones digit counts, so 21 Mod 10 = 1 gives the mode-1 layout. Digits 0 and 3 to
        ' 7 only put btn2 and btn1 on Viewer1's toolbar, and 8 or 9 add no buttons at all.
        Select Case gintPrintMode Mod 10
            Case Is = 0
                tlbarMenu1.Items.Add(Me.btn2)
                tlbarMenu1.Items.Add(Me.btn1)

            ' Mode 1 is the only layout that fills both toolbars and the only one that creates
            ' chkReceipt, which subPRINT_Go later finds by that name.
            Case Is = 1
                tlbarMenu1.Items.Add(Me.btn2)
                tlbarMenu1.Items.Add(Me.btn1)
                tlbarMenu1.Items.Add(Seperator1)
                tlbarMenu1.Items.Add(Me.btn3)
                tlbarMenu1.Items.Add(New ToolStripSeparator)
                tlbarMenu1.Items.Add(chkBox)

                tlbarMenu2.Items.Add(Me.btn22)
                tlbarMenu2.Items.Add(Me.btn21)
                tlbarMenu2.Items.Add(New ToolStripSeparator)
                tlbarMenu2.Items.Add(Me.btn23)
            ' Mode 2 puts the buttons on Viewer2's toolbar instead, which matches Load showing
            ' only Viewer2 in this mode.
            Case Is = 2

                tlbarMenu2.Items.Add(Me.btn2)
                tlbarMenu2.Items.Add(Me.btn1)

            Case Is = 3
                tlbarMenu1.Items.Add(Me.btn2)
                tlbarMenu1.Items.Add(Me.btn1)
            Case Is = 4
                tlbarMenu1.Items.Add(Me.btn2)
                tlbarMenu1.Items.Add(Me.btn1)
            Case Is = 5
                tlbarMenu1.Items.Add(Me.btn2)
                tlbarMenu1.Items.Add(Me.btn1)

            Case Is = 6
                tlbarMenu1.Items.Add(Me.btn2)
                tlbarMenu1.Items.Add(Me.btn1)
            Case Is = 7
                tlbarMenu1.Items.Add(Me.btn2)
                tlbarMenu1.Items.Add(Me.btn1)
        End Select

    End Sub

    Private Sub frmVieWMT0401_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Exactly one viewer is visible from here on, and that visibility decides what subPRINT_Go
        ' prints.
        If gintPrintMode Mod 10 = 2 Then
            Viewer1.Visible = False
            Viewer2.Visible = True
        Else
            Viewer1.Visible = True
            Viewer2.Visible = False
        End If

    End Sub

    Private Sub frmVieW_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown

        Me.Refresh()

    End Sub

    Private Sub frmVieW_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown

        Select Case e.KeyCode
            Case Keys.F1
                Me.DialogResult = System.Windows.Forms.DialogResult.Cancel '取消信号設置
                Me.Close()
            ' F9 works like btn2 and btn22, and F10 works like btn3 and btn23. F10 swaps viewers
            ' in every mode, even where the toolbar has no switch button.
            Case Keys.F9
                Call subPRINT_Go()
            Case Keys.F10
                If Viewer1.Visible = True Then
                    Viewer1.Visible = False
                    Viewer2.Visible = True
                Else
                    Viewer1.Visible = True
                    Viewer2.Visible = False
                End If
        End Select
    End Sub

    Private Sub subPRINT_Go()

        Dim PrintDlgView As New PrintDialog
        Dim PrintVIEw As Viewer

        Me.Refresh()
        If Viewer1.Visible = True Then
            PrintVIEw = Viewer1
        Else
            PrintVIEw = Viewer2
        End If
        With PrintDlgView
            .Document = PrintVIEw.Document.Printer
            .AllowPrintToFile = False
            ' With more than one page, the dialog opens with a range covering all of them, so 3
            ' pages give 1 to 3. A single page keeps the printer's default range.
            If 1 < PrintVIEw.Document.Pages.Count Then
                .AllowSomePages = True
                .PrinterSettings.PrintRange = System.Drawing.Printing.PrintRange.SomePages
                .PrinterSettings.FromPage = 1
                .PrinterSettings.ToPage = PrintVIEw.Document.Pages.Count
            End If
        End With
        If DialogResult.OK = PrintDlgView.ShowDialog Then
            Me.Cursor = Cursors.WaitCursor
            Me.Refresh()
            ' The settings chosen in PrintDlgView are already on the document's printer, because
            ' that printer object was handed to the dialog.
            PrintVIEw.Document.Print(False, False, False)

            ' The checkbox lookup is safe only in mode 1, where chkReceipt exists on Viewer1's
            ' toolbar. It also applies only when Viewer1, not Viewer2, was the one printed.
            If Viewer1.Visible = True And gintPrintMode Mod 10 = 1 Then
                Dim chk2 As CheckBox = CType(CType(Viewer1.Toolbar.ToolStrip.Items("chkReceipt"), ToolStripControlHost).Control, CheckBox)
                If chk2.Checked = True Then
                    ' The receipt reuses the settings chosen in the slip's dialog, so it goes to
                    ' the same printer without a second dialog; a range that runs to the slip's
                    ' last page runs to the receipt's last page.
                    Viewer2.Document.Printer.PrinterSettings = PrintDlgView.PrinterSettings
                    If PrintDlgView.PrinterSettings.ToPage = PrintVIEw.Document.Pages.Count Then Viewer2.Document.Printer.PrinterSettings.ToPage = Viewer2.Document.Pages.Count
                    Viewer2.Document.Print(False, False, False)
                End If
            End If

            Me.Cursor = Cursors.Default
            PrintDlgView = Nothing

            '印刷済ＦＬＧセット
            Call gobjCommDB.pfcGetSysdate()
            Call gobjCommDB.pfcGetRrinrSEQ_999()
            ' The log line joins the program ID, mintPrintSEQ_999 padded to eight digits (42
            ' becomes 00000042) and glngIni担当者.
            Call gobjCommDB.psbログ出力(gstrPGMID & ",売上伝票印字 " & ",文書管理連番 :" & Format(gobjCommDB.mintPrintSEQ_999, "00000000") & ",担当者 : " & glngIni担当者.ToString)

            ' Yes tells the caller that printing happened, unlike the Cancel set on F1. If the
            ' dialog is cancelled, the form stays open.
            Me.DialogResult = System.Windows.Forms.DialogResult.Yes
            Me.Close()
        End If
        PrintDlgView = Nothing

    End Sub

    Private Sub btn1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn1.Click, btn21.Click
        Me.Close()
    End Sub


    Private Sub btn2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn2.Click, btn22.Click
        Call subPRINT_Go()
    End Sub

    ''' <summary>
    ''' Same swap as F10, shared by the toolbar buttons of both viewers.
    ''' </summary>
    Private Sub btn3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn3.Click, btn23.Click
        If Viewer1.Visible = True Then
            Viewer1.Visible = False
            Viewer2.Visible = True
        Else
            Viewer1.Visible = True
            Viewer2.Visible = False
        End If
    End Sub
End Class
