' Stand-in for GrapeCity ActiveReports' Windows viewer (GrapeCity.ActiveReports.Viewer.Win): shows
' the pages of a document one at a time, with a toolbar to page through them (the program adds its
' own buttons to the toolbar).
Imports GrapeCity.ActiveReports.Document

Namespace GrapeCity.Viewer.Common.Model
    Public Enum ViewType
        SinglePage = 0
    End Enum
End Namespace

Namespace GrapeCity.ActiveReports.Viewer.Win
    Public Class ReportViewerModel
        Friend Event Changed As EventHandler
        Private msngZoom As Single = 1

        Public Property Zoom As Single
            Get
                Return msngZoom
            End Get
            Set(value As Single)
                msngZoom = value
                RaiseEvent Changed(Me, EventArgs.Empty)
            End Set
        End Property
        Public Property CurrentPage As Integer
        Public Property MultiplePageCols As Integer
        Public Property MultiplePageRows As Integer
        ''' <summary>
        ''' This viewer always shows one page at a time. MultiplePageCols, MultiplePageRows and
        ''' ViewType are only stored and never read, whereas the ActiveReports viewer lays its pages
        ''' out according to them.
        ''' </summary>
        Public Property ViewType As GrapeCity.Viewer.Common.Model.ViewType
    End Class

    ''' <summary>
    ''' This pane is never shown, so its Text and Width change nothing on screen, unlike the
    ''' viewer's table of contents in ActiveReports.
    ''' </summary>
    Public Class TableOfContentsPane
        Public Property Text As String
        Public Property Width As Integer
    End Class

    Public Class ViewerToolbar
        Public ReadOnly Property ToolStrip As New ToolStrip With {.Dock = DockStyle.Top}
    End Class

    Public Class Viewer
        Inherits Control

        Private mobjDocument As SectionDocument
        Private mintPage As Integer
        Private ReadOnly mpnlPage As New Panel With {.Dock = DockStyle.Fill, .AutoScroll = True, .BackColor = Color.DimGray}
        Private ReadOnly mpicPage As New PictureBox With {.SizeMode = PictureBoxSizeMode.AutoSize, .Location = New Point(8, 8)}
        Private ReadOnly mlblPage As New ToolStripLabel

        Public ReadOnly Property ReportViewer As New ReportViewerModel
        Public ReadOnly Property TableOfContents As New TableOfContentsPane
        Public ReadOnly Property Toolbar As New ViewerToolbar

        Public Sub New()
            mpnlPage.Controls.Add(mpicPage)
            Controls.Add(mpnlPage)
            Controls.Add(Toolbar.ToolStrip)
            Toolbar.ToolStrip.Items.Add(New ToolStripButton("◀ 前頁", Nothing, Sub() subShowPage(mintPage - 1)))
            Toolbar.ToolStrip.Items.Add(mlblPage)
            Toolbar.ToolStrip.Items.Add(New ToolStripButton("次頁 ▶", Nothing, Sub() subShowPage(mintPage + 1)))
            Toolbar.ToolStrip.Items.Add(New ToolStripSeparator)
            AddHandler ReportViewer.Changed, Sub() subShowPage(mintPage)
        End Sub

        Public Property Document As SectionDocument
            Get
                Return mobjDocument
            End Get
            Set(value As SectionDocument)
                mobjDocument = value
                subShowPage(0)
            End Set
        End Property

        ''' <summary>Shows the page (0-based) at the zoom.</summary>
        Private Sub subShowPage(intPage As Integer)
            If mobjDocument Is Nothing OrElse mobjDocument.Pages.Count = 0 Then Return
            mintPage = Math.Max(0, Math.Min(mobjDocument.Pages.Count - 1, intPage))
            ReportViewer.CurrentPage = mintPage + 1
            mpicPage.Image?.Dispose()
            mpicPage.Image = mobjDocument.Pages(mintPage).ToImage(96.0F * ReportViewer.Zoom)
            mlblPage.Text = (mintPage + 1).ToString() & " / " & mobjDocument.Pages.Count.ToString()
        End Sub

        Protected Overrides Function ProcessCmdKey(ByRef msg As Message, keyData As Keys) As Boolean
            Select Case keyData
                Case Keys.PageDown : subShowPage(mintPage + 1) : Return True
                Case Keys.PageUp : subShowPage(mintPage - 1) : Return True
            End Select
            Return MyBase.ProcessCmdKey(msg, keyData)
        End Function
    End Class
End Namespace
