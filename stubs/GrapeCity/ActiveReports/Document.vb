' Stand-in for GrapeCity ActiveReports (GrapeCity.ActiveReports.Document): the document a report run
' makes, its pages (each a list of drawings in inches, drawn onto a printer page or an image) and
' its page settings.
Namespace GrapeCity.ActiveReports.Document
    Public Class Page
        ''' <summary>Each drawing gets the graphics and its units per inch.</summary>
        Friend ReadOnly Drawings As New List(Of Action(Of Graphics, Single))
        Friend Property Width As Single
        Friend Property Height As Single

        ''' <summary>Lays the other page's drawings over this one.</summary>
        Public Sub Overlay(page As Page)
            Drawings.AddRange(page.Drawings)
        End Sub

        ''' <summary>Draws the page on graphics of sngUnitsPerInch units to the inch.</summary>
        Friend Sub Draw(g As Graphics, sngUnitsPerInch As Single)
            g.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias
            For Each drw In Drawings
                drw(g, sngUnitsPerInch)
            Next
        End Sub

        ''' <summary>The page as an image of the resolution (dots per inch).</summary>
        Friend Function ToImage(sngDpi As Single) As Bitmap
            Dim bmp As New Bitmap(CInt(Width * sngDpi), CInt(Height * sngDpi))
            bmp.SetResolution(sngDpi, sngDpi)
            Using g = Graphics.FromImage(bmp)
                g.Clear(Color.White)
                g.PageUnit = GraphicsUnit.Pixel
                Draw(g, sngDpi)
            End Using
            Return bmp
        End Function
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

    ''' <summary>Margins in inches.</summary>
    Public Class Margins
        Public Property Top As Single = 1
        Public Property Bottom As Single = 1
        Public Property Left As Single = 1
        Public Property Right As Single = 1
    End Class

    ''' <summary>The paper in inches (A4 unless set).</summary>
    Public Class PageSettings
        Public Property Margins As New Margins
        Public Property Orientation As PageOrientation
        Public Property PaperHeight As Single = 11.69F
        Public Property PaperWidth As Single = 8.27F
    End Class
End Namespace
