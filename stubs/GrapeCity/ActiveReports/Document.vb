' Stand-in for GrapeCity ActiveReports (GrapeCity.ActiveReports.Document): the document a report run
' makes, its pages and its page settings.
Namespace GrapeCity.ActiveReports.Document
    Public Class Page
        Public Sub Overlay(page As Page)
            Throw New NotImplementedException()
        End Sub
    End Class

    Public Class PagesCollection
        Inherits System.Collections.ObjectModel.Collection(Of Page)
    End Class

    Public Class SectionDocument
        Public Property Printer As New Printer
        Public ReadOnly Property Pages As New PagesCollection
    End Class
End Namespace

Namespace GrapeCity.ActiveReports.Document.Section
    Public Enum PageOrientation
        Portrait = 0
        Landscape = 1
    End Enum

    Public Class Margins
        Public Property Top As Single = 1
        Public Property Bottom As Single = 1
        Public Property Left As Single = 1
        Public Property Right As Single = 1
    End Class

    Public Class PageSettings
        Public Property Margins As New Margins
        Public Property Orientation As PageOrientation
        Public Property PaperHeight As Single = 11.69F
        Public Property PaperWidth As Single = 8.27F
    End Class
End Namespace
