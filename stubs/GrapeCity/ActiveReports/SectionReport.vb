' Stand-in for GrapeCity ActiveReports: SectionReport, the printer of a document, and the Print
' extension.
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

        Public Property DataSource As Object
        Public Property Document As New SectionDocument
        Public Property PageSettings As New Document.Section.PageSettings
        Public ReadOnly Property Fields As New FieldCollection
        Public Property MasterReport As Boolean
        Public Property PrintWidth As Single
        Public ReadOnly Property Sections As New SectionCollection
        Public ReadOnly Property StyleSheet As New List(Of DDCssLib.StyleSheetRule)

        Public Sub Run()
            Throw New NotImplementedException()
        End Sub

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class Printer
        Inherits System.Drawing.Printing.PrintDocument

        Public Property Landscape As Boolean
            Get
                Return DefaultPageSettings.Landscape
            End Get
            Set(value As Boolean)
                DefaultPageSettings.Landscape = value
            End Set
        End Property

        Public Property PrinterName As String
            Get
                Return PrinterSettings.PrinterName
            End Get
            Set(value As String)
                PrinterSettings.PrinterName = value
            End Set
        End Property
    End Class

    Public Module PrintExtension
        <Extension()>
        Public Function Print(document As SectionDocument, showPrintDialog As Boolean, showPrintProgressDialog As Boolean, usePrintingThread As Boolean) As Boolean
            Throw New NotImplementedException()
        End Function
    End Module
End Namespace

Namespace DDCssLib
    Public Class StyleSheetRule
        Public Sub New(cssText As String, name As String, Optional parentName As String = Nothing)
            Me.CssText = cssText
            Me.Name = name
            Me.ParentName = parentName
        End Sub
        Public ReadOnly Property CssText As String
        Public ReadOnly Property Name As String
        Public ReadOnly Property ParentName As String
    End Class
End Namespace
