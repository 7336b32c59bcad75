' Stand-in for GrapeCity ActiveReports: SectionReport (Run lays the sections out over the data into
' the pages of Document), the printer of a document, and the Print extension.
Imports System.Drawing.Printing
Imports System.Runtime.CompilerServices
Imports GrapeCity.ActiveReports.Document
Imports GrapeCity.ActiveReports.SectionReportModel

Namespace GrapeCity.ActiveReports
    Public Class SectionReport
        Inherits System.ComponentModel.Component
        Implements System.ComponentModel.ISupportInitialize

        Public Delegate Sub FetchEventHandler(sender As Object, eArgs As FetchEventArgs)

        Public Class FetchEventArgs
            Inherits EventArgs
            Public Property EOF As Boolean
        End Class

        Public Event DataInitialize As EventHandler
        Public Event FetchData As FetchEventHandler

        ''' <summary>A DataTable: one Detail a row.</summary>
        Public Property DataSource As Object
        Public Property Document As New SectionDocument
        Public Property PageSettings As New Document.Section.PageSettings
        Public ReadOnly Property Fields As New FieldCollection
        Public Property MasterReport As Boolean
        Public Property PrintWidth As Single
        Public ReadOnly Property Sections As New SectionCollection
        Public ReadOnly Property StyleSheet As New List(Of DDCssLib.StyleSheetRule)

        ''' <summary>Runs the report: DataInitialize, then FetchData for each row until EOF, each
        ''' row laid out with its group header and footer, page header and footer.</summary>
        Public Sub Run()
            RaiseEvent DataInitialize(Me, EventArgs.Empty)
            Dim objLayout As New ReportLayout(Me)
            Dim dtb As DataTable = TryCast(DataSource, DataTable)
            Dim i As Integer = 0
            Do
                Dim args As New FetchEventArgs
                If dtb IsNot Nothing Then
                    If i >= dtb.Rows.Count Then Exit Do
                End If
                RaiseEvent FetchData(Me, args)
                If args.EOF Then Exit Do
                objLayout.AddRow(i)
                i += 1
            Loop
            objLayout.Finish()
        End Sub

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>The printer of a document: a PrintDocument that prints its pages.</summary>
    Public Class Printer
        Inherits PrintDocument

        Friend Document As SectionDocument
        Private mintPage As Integer

        ''' <summary>Landscape pages go onto the paper turned a quarter (Mono's printing of a landscape
        ''' job turns only its first page).</summary>
        Public Property Landscape As Boolean

        Public Property PrinterName As String
            Get
                Return PrinterSettings.PrinterName
            End Get
            Set(value As String)
                PrinterSettings.PrinterName = value
            End Set
        End Property

        Protected Overrides Sub OnBeginPrint(e As PrintEventArgs)
            MyBase.OnBeginPrint(e)
            mintPage = If(PrinterSettings.PrintRange = PrintRange.SomePages, Math.Max(1, PrinterSettings.FromPage), 1) - 1
        End Sub

        Protected Overrides Sub OnPrintPage(e As PrintPageEventArgs)
            MyBase.OnPrintPage(e)
            Dim intLast As Integer = Document.Pages.Count - 1
            If PrinterSettings.PrintRange = PrintRange.SomePages Then intLast = Math.Min(intLast, PrinterSettings.ToPage - 1)
            If mintPage <= intLast Then
                Dim page As Page = Document.Pages(mintPage)
                Dim state = e.Graphics.Save()
                e.Graphics.PageUnit = GraphicsUnit.Point
                If page.Width > page.Height Then
                    e.Graphics.TranslateTransform(e.PageBounds.Width * 0.72F, 0)
                    e.Graphics.RotateTransform(90)
                End If
                page.Draw(e.Graphics, 72)
                e.Graphics.Restore(state)
            End If
            mintPage += 1
            e.HasMorePages = mintPage <= intLast
        End Sub
    End Class

    Public Module PrintExtension
        ''' <summary>Prints the document's pages.</summary>
        <Extension()>
        Public Function Print(document As SectionDocument, showPrintDialog As Boolean, showPrintProgressDialog As Boolean, usePrintingThread As Boolean) As Boolean
            document.Printer.Document = document
            If document.Pages.Count = 0 Then Return False
            document.Printer.Print()
            Return True
        End Function
    End Module
End Namespace

Namespace DDCssLib
    ''' <summary>A named style of the report's style sheet (the layout draws with each field's own style).</summary>
    Public Class StyleSheetRule
        Public Sub New(cssText As String, name As String, Optional parentName As String = Nothing)
        End Sub
    End Class
End Namespace
