' Stand-in for GrapeCity MultiRow: sections (a row, a column header) and the template that holds them.
Namespace GrapeCity.Win.MultiRow
    Public Class Section
        Public Property Name As String = ""
        Public Property Height As Integer
        Public Property Width As Integer
        Public Property Border As Border
        Public Property Cells As New CellCollection
    End Class

    Public Class ColumnHeaderSection
        Inherits Section
    End Class

    Public Class Row
        Inherits Section
        Public Property Index As Integer

        Default Public ReadOnly Property Item(cellName As String) As Cell
            Get
                Return Cells(cellName)
            End Get
        End Property
    End Class

    Public Class ColumnHeaderSectionCollection
        Inherits System.Collections.ObjectModel.Collection(Of ColumnHeaderSection)

        Public Sub AddRange(items As ColumnHeaderSection())
            For Each sec In items
                Add(sec)
            Next
        End Sub
    End Class

    Public Class RowCollection
        Inherits System.Collections.ObjectModel.Collection(Of Row)
    End Class

    Public Class Template
        Inherits System.ComponentModel.Component
        Public Property Row As New Row
        Public Property ColumnHeaders As New ColumnHeaderSectionCollection
        Public Property Height As Integer
        Public Property Width As Integer
    End Class

    Public Structure CellPosition
        Public Sub New(rowIndex As Integer, cellName As String)
            Me.RowIndex = rowIndex
            Me.CellName = cellName
        End Sub
        Public ReadOnly Property RowIndex As Integer
        Public ReadOnly Property CellName As String
    End Structure
End Namespace
