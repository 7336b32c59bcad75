' Stand-in for GrapeCity MultiRow: Line, Border and CellStyle, the look of a cell.
Namespace GrapeCity.Win.MultiRow
    Public Class Line
        Public Sub New(style As LineStyle, color As Color)
            Me.Style = style
            Me.Color = color
        End Sub
        Public ReadOnly Property Style As LineStyle
        Public ReadOnly Property Color As Color
    End Class

    Public Class Border
        Public Property Outline As Line
        Public Property Top As Line
        Public Property Bottom As Line
        Public Property Left As Line
        Public Property Right As Line
    End Class

    ''' <summary>
    ''' The grid here reads only BackColor, ForeColor, Font and TextAlign of a style. Border,
    ''' gradient, IME and wrap settings are stored but not applied as MultiRow applies them.
    ''' </summary>
    Public Class CellStyle
        Public Property BackColor As Color = Color.Empty
        Public Property ForeColor As Color = Color.Empty
        Public Property DisabledForeColor As Color = Color.Empty
        Public Property DisabledBackColor As Color = Color.Empty
        Public Property Border As Border
        Public Property Font As Font
        Public Property ImageAlign As MultiRowContentAlignment
        Public Property TextAlign As MultiRowContentAlignment
        Public Property TextAngle As Single
        Public Property TextEffect As TextEffect
        Public Property TextImageRelation As MultiRowTextImageRelation
        Public Property TextIndent As Integer
        Public Property WordWrap As MultiRowTriState
        Public Property ImeMode As ImeMode
        Public Property ImeSentenceMode As ImeSentenceMode
        Public Property GradientColors As Color()
        Public Property GradientDirection As GradientDirection
        Public Property GradientStyle As GradientStyle

        Public Function Clone() As CellStyle
            Return DirectCast(MemberwiseClone(), CellStyle)
        End Function
    End Class
End Namespace
