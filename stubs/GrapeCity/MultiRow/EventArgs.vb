' Stand-in for GrapeCity MultiRow: the event arguments of the grid.
Namespace GrapeCity.Win.MultiRow
    Public Class CellEventArgs
        Inherits EventArgs
        Public Sub New(rowIndex As Integer, cellName As String)
            Me.RowIndex = rowIndex
            Me.CellName = cellName
        End Sub
        Public ReadOnly Property RowIndex As Integer
        Public ReadOnly Property CellName As String
    End Class

    Public Class CellValidatingEventArgs
        Inherits System.ComponentModel.CancelEventArgs
        Public Sub New(rowIndex As Integer, cellName As String, formattedValue As Object)
            Me.RowIndex = rowIndex
            Me.CellName = cellName
            Me.FormattedValue = formattedValue
        End Sub
        Public ReadOnly Property RowIndex As Integer
        Public ReadOnly Property CellName As String
        Public ReadOnly Property FormattedValue As Object
    End Class

    Public Class EditingControlShowingEventArgs
        Inherits EventArgs
        Public Sub New(control As Control)
            Me.Control = control
        End Sub
        Public ReadOnly Property Control As Control
    End Class

    ''' <summary>The editor of a numeric cell; its short-cut keys (Enter) go to the grid.</summary>
    Public Class NumericUpDownEditingControl
        Inherits NumericUpDown

        Private ReadOnly mobjGrid As GcMultiRow

        Friend Sub New(grid As GcMultiRow)
            mobjGrid = grid
            ' Mono's NumericUpDown keeps the double-clicks on its text to the text box.
            AddHandler Controls.OfType(Of TextBox)().First().DoubleClick, Sub(sender, e) OnDoubleClick(e)
        End Sub

        Protected Overrides Function ProcessDialogKey(keyData As Keys) As Boolean
            Return mobjGrid.fncShortcut(keyData) OrElse MyBase.ProcessDialogKey(keyData)
        End Function

        ''' <summary>The value of the text being typed.</summary>
        Public Shadows Property Value As Decimal
            Get
                ValidateEditText()
                Return MyBase.Value
            End Get
            Set(value As Decimal)
                MyBase.Value = value
            End Set
        End Property
    End Class
End Namespace
