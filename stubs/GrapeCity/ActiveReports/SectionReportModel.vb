' Stand-in for GrapeCity ActiveReports (GrapeCity.ActiveReports.SectionReportModel): the sections,
' controls, fields and enums of a section report.
Namespace GrapeCity.ActiveReports.SectionReportModel
    ''' <summary>
    ''' These enums hold only some of ActiveReports' members: its NewPage also has BeforeAfter, its
    ''' SummaryType also has SubTotal, GrandTotal and PageTotal, and its ShapeType also has Ellipse,
    ''' but none of these exist in this stub.
    ''' </summary>
    Public Enum NewPage
        None = 0
        Before = 1
        After = 2
    End Enum

    Public Enum GroupKeepTogether
        None = 0
        All = 1
    End Enum

    Public Enum RepeatStyle
        None = 0
        OnPageIncludeNoDetail = 1
    End Enum

    Public Enum SummaryRunning
        None = 0
        Group = 1
    End Enum

    Public Enum SummaryType
        None = 0
        PageCount = 1
    End Enum

    Public Enum ShapeType
        Rectangle = 0
        RoundRect = 1
    End Enum

    Public MustInherit Class ARControl
        Implements System.ComponentModel.ISupportInitialize
        Public Property Name As String = ""
        Public Property Height As Single
        Public Property Left As Single
        Public Property Top As Single
        Public Property Width As Single
        Public Property Visible As Boolean = True

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class Label
        Inherits ARControl
        Public Property HyperLink As String
        Public Property Style As String = ""
        Public Property Text As String = ""
    End Class

    Public Class TextBox
        Inherits ARControl
        Public Property CanGrow As Boolean
        Public Property DataField As String = ""
        Public Property MultiLine As Boolean
        Public Property OutputFormat As String
        Public Property Style As String = ""
        Public Property Text As String = ""
        Public Property SummaryGroup As String
        Public Property SummaryRunning As SummaryRunning
        Public Property SummaryType As SummaryType
    End Class

    ''' <summary>An image, from its DataField (an Image column).</summary>
    Public Class Picture
        Inherits ARControl
        Public Property DataField As String = ""
    End Class

    Public Class Line
        Inherits ARControl
        Public Property LineWeight As Single = 1
        Public Property X1 As Single
        Public Property X2 As Single
        Public Property Y1 As Single
        Public Property Y2 As Single
    End Class

    Public Class Shape
        Inherits ARControl
        Public Property BackColor As Color = Color.Transparent
        Public Property RoundingRadius As Single
        Public Property Style As ShapeType
    End Class

    Public Class CrossSectionLine
        Inherits ARControl
        Public Property Bottom As Single
        Public Property LineWeight As Single = 1
    End Class

    Public Class CrossSectionBox
        Inherits ARControl
        Public Property Bottom As Single
        Public Property Right As Single
        Public Property LineWeight As Single = 1
    End Class

    Public Class ControlCollection
        Inherits System.Collections.ObjectModel.Collection(Of ARControl)

        Public Sub AddRange(controls As ARControl())
            For Each ctl In controls
                Add(ctl)
            Next
        End Sub
    End Class

    Public MustInherit Class Section
        Public Property Name As String = ""
        Public Property Height As Single
        Public ReadOnly Property Controls As New ControlCollection
        Public Event Format As EventHandler
        Public Event AfterPrint As EventHandler

        Friend Sub RaiseFormat()
            RaiseEvent Format(Me, EventArgs.Empty)
        End Sub

        Friend Sub RaiseAfterPrint()
            RaiseEvent AfterPrint(Me, EventArgs.Empty)
        End Sub
    End Class

    Public Class SectionCollection
        Inherits System.Collections.ObjectModel.Collection(Of Section)
    End Class

    Public Class PageHeader
        Inherits Section
    End Class

    Public Class PageFooter
        Inherits Section
    End Class

    Public Class Detail
        Inherits Section
        Public Property NewPage As NewPage
    End Class

    Public Class GroupHeader
        Inherits Section
        Public Property DataField As String = ""
        Public Property GroupKeepTogether As GroupKeepTogether
        Public Property KeepTogether As Boolean
        Public Property NewPage As NewPage
        Public Property RepeatStyle As RepeatStyle
    End Class

    Public Class GroupFooter
        Inherits Section
    End Class

    Public Class Field
        Public Property Name As String
        Public Property Value As Object
    End Class

    Public Class FieldCollection
        Inherits System.Collections.ObjectModel.KeyedCollection(Of String, Field)

        Public Overloads Sub Add(name As String)
            Add(New Field With {.Name = name})
        End Sub

        Protected Overrides Function GetKeyForItem(item As Field) As String
            Return item.Name
        End Function
    End Class
End Namespace
