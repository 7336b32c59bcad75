<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmViewH0501
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmViewH0501))
        Me.Viewer1 = New GrapeCity.ActiveReports.Viewer.Win.Viewer()
        Me.Viewer2 = New GrapeCity.ActiveReports.Viewer.Win.Viewer()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.SuspendLayout()
        '
        'Viewer1
        '
        Me.Viewer1.BackColor = System.Drawing.SystemColors.Control
        Me.Viewer1.Location = New System.Drawing.Point(0, 0)
        Me.Viewer1.Name = "Viewer1"
        Me.Viewer1.ReportViewer.CurrentPage = 0
        Me.Viewer1.ReportViewer.MultiplePageCols = 3
        Me.Viewer1.ReportViewer.MultiplePageRows = 2
        Me.Viewer1.ReportViewer.ViewType = GrapeCity.Viewer.Common.Model.ViewType.SinglePage
        Me.Viewer1.Size = New System.Drawing.Size(808, 272)
        Me.Viewer1.TabIndex = 1
        Me.Viewer1.TableOfContents.Text = "Table Of Contents"
        Me.Viewer1.TableOfContents.Width = 200
        Me.Viewer1.Toolbar.ToolStrip.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        '
        'Viewer2
        '
        Me.Viewer2.BackColor = System.Drawing.SystemColors.Control
        Me.Viewer2.Location = New System.Drawing.Point(-2, 284)
        Me.Viewer2.Name = "Viewer2"
        Me.Viewer2.ReportViewer.CurrentPage = 0
        Me.Viewer2.ReportViewer.MultiplePageCols = 3
        Me.Viewer2.ReportViewer.MultiplePageRows = 2
        Me.Viewer2.ReportViewer.ViewType = GrapeCity.Viewer.Common.Model.ViewType.SinglePage
        Me.Viewer2.Size = New System.Drawing.Size(808, 232)
        Me.Viewer2.TabIndex = 2
        Me.Viewer2.TableOfContents.Text = "Table Of Contents"
        Me.Viewer2.TableOfContents.Width = 200
        Me.Viewer2.Toolbar.ToolStrip.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "Checked.bmp")
        Me.ImageList1.Images.SetKeyName(1, "UnChecked.bmp")
        '
        'frmViewH0501
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(805, 514)
        Me.Controls.Add(Me.Viewer2)
        Me.Controls.Add(Me.Viewer1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Name = "frmViewYA0501"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmView0401"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Viewer1 As GrapeCity.ActiveReports.Viewer.Win.Viewer
    Friend WithEvents Viewer2 As GrapeCity.ActiveReports.Viewer.Win.Viewer
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Private WithEvents btn1 As New ToolStripButton("F1 終了")
    Private WithEvents btn2 As New ToolStripButton("F9 印刷")
    Private WithEvents btn3 As New ToolStripButton("F10 領収証の表示")
    Private WithEvents btn21 As New ToolStripButton("F1 終了")
    Private WithEvents btn22 As New ToolStripButton("F9 印刷")
    Private WithEvents btn23 As New ToolStripButton("F10 伝票の表示")
    Dim mchkBox As New CheckBox

End Class
