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

    Public Class NumericUpDownEditingControl
        Inherits NumericUpDown
    End Class
End Namespace
