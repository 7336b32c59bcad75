' Stand-in for GrapeCity MultiRow: GcMultiRow, the grid. Each row is a copy of the template's row.
Namespace GrapeCity.Win.MultiRow
    Public Class GcMultiRow
        Inherits Control
        Implements System.ComponentModel.ISupportInitialize

        Public Event EditingControlShowing As EventHandler(Of EditingControlShowingEventArgs)
        Public Event CellValidating As EventHandler(Of CellValidatingEventArgs)
        Public Event CellEnter As EventHandler(Of CellEventArgs)
        Public Event CellContentClick As EventHandler(Of CellEventArgs)
        Public Event CellContentDoubleClick As EventHandler(Of CellEventArgs)

        Private mobjTemplate As Template
        Private mintCurrentRow As Integer = -1
        Private mstrCurrentCell As String = ""

        Public Property AllowUserToAddRows As Boolean
        Public Property AllowUserToDeleteRows As Boolean
        Public Property AllowUserToResize As Boolean
        Public Property AlternatingRowsDefaultCellStyle As New CellStyle
        Public Property EditMode As EditMode
        Public Property [ReadOnly] As Boolean
        Public Property ScrollBars As ScrollBars
        Public ReadOnly Property ShortcutKeyManager As New ShortcutKeyManager
        Public ReadOnly Property Rows As New RowCollection
        Public Property EditingControl As Control

        Public Property Template As Template
            Get
                Return mobjTemplate
            End Get
            Set(value As Template)
                mobjTemplate = value
                RowCount = 0
            End Set
        End Property

        Public Property RowCount As Integer
            Get
                Return Rows.Count
            End Get
            Set(value As Integer)
                While Rows.Count > value
                    Rows.RemoveAt(Rows.Count - 1)
                End While
                While Rows.Count < value
                    Dim rw As New Row With {.Index = Rows.Count, .Height = mobjTemplate.Row.Height, .Width = mobjTemplate.Row.Width}
                    For Each cel In mobjTemplate.Row.Cells
                        rw.Cells.Add(cel.Clone())
                    Next
                    Rows.Add(rw)
                End While
                If mintCurrentRow >= Rows.Count Then mintCurrentRow = Rows.Count - 1
            End Set
        End Property

        Default Public ReadOnly Property Item(rowIndex As Integer, cellName As String) As Cell
            Get
                Return Rows(rowIndex).Cells(cellName)
            End Get
        End Property

        Public ReadOnly Property CurrentRow As Row
            Get
                If mintCurrentRow < 0 OrElse mintCurrentRow >= Rows.Count Then Return Nothing
                Return Rows(mintCurrentRow)
            End Get
        End Property

        Public ReadOnly Property CurrentCell As Cell
            Get
                If CurrentRow Is Nothing Then Return Nothing
                Return CurrentRow.Cells(mstrCurrentCell)
            End Get
        End Property

        Public Property CurrentCellPosition As CellPosition
            Get
                Return New CellPosition(mintCurrentRow, mstrCurrentCell)
            End Get
            Set(value As CellPosition)
                mintCurrentRow = value.RowIndex
                mstrCurrentCell = value.CellName
            End Set
        End Property

        Public Function EndEdit() As Boolean
            Throw New NotImplementedException()
        End Function

        Public Sub ClearSelection()
            Throw New NotImplementedException()
        End Sub

        Friend Sub MoveToNextCell()
            Throw New NotImplementedException()
        End Sub

        Friend Sub MoveToPreviousRow()
            Throw New NotImplementedException()
        End Sub

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace
