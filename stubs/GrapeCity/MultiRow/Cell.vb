' Stand-in for GrapeCity MultiRow: a cell of a row or a header section, and its kinds.
Namespace GrapeCity.Win.MultiRow
    Public Class Cell
        Public Property Name As String = ""
        Public Overridable Property Value As Object
        Public Property Location As Point
        Public Property Size As Size
        Public Property Style As New CellStyle
        Public Property TabIndex As Integer
        Public Property TabStop As Boolean = True
        Public Property Selectable As Boolean = True

        Public Overridable ReadOnly Property DisplayText As String
            Get
                Return If(Value Is Nothing, "", Value.ToString())
            End Get
        End Property

        ''' <summary>A copy of the template cell for a new row.</summary>
        Public Overridable Function Clone() As Cell
            Dim cel = DirectCast(MemberwiseClone(), Cell)
            cel.Style = Style.Clone()
            Return cel
        End Function
    End Class

    Public Class ColumnHeaderCell
        Inherits Cell
        ''' <summary>
        ''' These four settings are only stored. Clicking or dragging a header here neither selects
        ''' nor resizes anything, unlike MultiRow's column header cell.
        ''' </summary>
        Public Property FlatStyle As FlatStyle
        Public Property HoverDirection As HoverDirection
        Public Property SelectionMode As MultiRowSelectionMode
        Public Property ResizeMode As ResizeMode
    End Class

    Public Class NumericUpDownCell
        Inherits Cell
        Public Property DecimalPlaces As Integer
        Public Property HighlightText As Boolean
        Public Property Increment As Decimal = 1
        Public Property InterceptArrowKeys As Boolean
        Public Property Maximum As Decimal = 100
        Public Property Minimum As Decimal
        ''' <summary>
        ''' No spin button is ever drawn for this cell here, whatever ShowSpinButton says, whereas
        ''' MultiRow shows or hides it according to this setting.
        ''' </summary>
        Public Property ShowSpinButton As CellButtonVisibility
        Public Property ShowSpinButtonInEditState As Boolean
        Public Property ThousandsSeparator As Boolean

        Public Overrides ReadOnly Property DisplayText As String
            Get
                If Value Is Nothing OrElse TypeOf Value Is DBNull OrElse CStr(Value) = "" Then Return ""
                Return CDec(Value).ToString(If(ThousandsSeparator, "N", "F") & DecimalPlaces.ToString())
            End Get
        End Property
    End Class

    Public Class LabelCell
        Inherits Cell
        Public Sub New()
            Selectable = False
        End Sub
    End Class

    Public Class CheckBoxCell
        Inherits Cell
        Public Property CheckAlign As ContentAlignment
        Public Property Text As String
    End Class

    Public Class RowHeaderCell
        Inherits Cell
        Public Property ShowIndicator As Boolean
        Public Property ValueFormat As String
    End Class

    Public Class CellCollection
        Inherits System.Collections.ObjectModel.Collection(Of Cell)

        Default Public Overloads ReadOnly Property Item(name As String) As Cell
            Get
                For Each cel In Me
                    If cel.Name = name Then Return cel
                Next
                Return Nothing
            End Get
        End Property
    End Class
End Namespace
