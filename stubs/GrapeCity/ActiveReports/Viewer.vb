' Stand-in for GrapeCity ActiveReports' Windows viewer (GrapeCity.ActiveReports.Viewer.Win): shows
' the pages of a document.
Imports GrapeCity.ActiveReports.Document

Namespace GrapeCity.Viewer.Common.Model
    Public Enum ViewType
        SinglePage = 0
    End Enum
End Namespace

Namespace GrapeCity.ActiveReports.Viewer.Win
    Public Class ReportViewerModel
        Public Property Zoom As Single = 1
        Public Property CurrentPage As Integer
        Public Property MultiplePageCols As Integer
        Public Property MultiplePageRows As Integer
        Public Property ViewType As GrapeCity.Viewer.Common.Model.ViewType
    End Class

    Public Class TableOfContentsPane
        Public Property Text As String
        Public Property Width As Integer
    End Class

    Public Class ViewerToolbar
        Public Property ToolStrip As New ToolStrip
    End Class

    Public Class Viewer
        Inherits Control
        Public Property Document As SectionDocument
        Public ReadOnly Property ReportViewer As New ReportViewerModel
        Public ReadOnly Property TableOfContents As New TableOfContentsPane
        Public ReadOnly Property Toolbar As New ViewerToolbar
    End Class
End Namespace
