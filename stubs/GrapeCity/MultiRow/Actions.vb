' Stand-in for GrapeCity MultiRow: the grid's actions and the short-cut keys that run them.
Namespace GrapeCity.Win.MultiRow
    Public Interface IAction
        Sub Execute(target As GcMultiRow)
    End Interface

    Public Class SelectionActions
        ''' <summary>
        ''' Only these two of MultiRow's selection actions exist here, and each one just calls the
        ''' grid's own move method.
        ''' </summary>
        Public Shared ReadOnly Property MoveToNextCell As IAction = New MoveAction(1)
        Public Shared ReadOnly Property MoveToPreviousRow As IAction = New MoveAction(-1)

        Private Class MoveAction
            Implements IAction
            Private ReadOnly mintStep As Integer
            Public Sub New(intStep As Integer)
                mintStep = intStep
            End Sub
            Public Sub Execute(target As GcMultiRow) Implements IAction.Execute
                If mintStep > 0 Then target.MoveToNextCell() Else target.MoveToPreviousRow()
            End Sub
        End Class
    End Class

    Public Class ShortcutKeyManager
        Friend ReadOnly Keys As New Dictionary(Of Keys, IAction)
        Public Sub Register(action As IAction, key As Keys)
            Keys(key) = action
        End Sub
    End Class
End Namespace
