' Stand-in for GrapeCity MultiRow: GcMultiRow, the grid. Each row is a copy of the template's row,
' its cells laid out as the template places them. A selectable numeric cell is edited in a
' NumericUpDownEditingControl over it; leaving the cell (by key, click or code) raises
' CellValidating (Cancel keeps it current) before the value is taken; Enter (a short-cut key) moves
' to the next selectable cell, and to the next row at the row's end; a check box cell raises
' CellContentClick.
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
        Private ReadOnly mobjEditor As New NumericUpDownEditingControl(Me) With {.Visible = False, .BorderStyle = BorderStyle.None}
        Private ReadOnly mscrBar As New VScrollBar With {.Dock = DockStyle.Right}
        Private mblnInCellEnter As Boolean
        Private mblnEnterPending As Boolean

        ''' <summary>
        ''' These settings are only stored, and the stub reads none of them. The grid always has
        ''' just a vertical scroll bar, whereas MultiRow adds a new row, deletes and resizes rows
        ''' and chooses its scroll bars according to them.
        ''' </summary>
        Public Property AllowUserToAddRows As Boolean
        Public Property AllowUserToDeleteRows As Boolean
        Public Property AllowUserToResize As Boolean
        Public Property AlternatingRowsDefaultCellStyle As New CellStyle
        Public Property EditMode As EditMode
        Public Property [ReadOnly] As Boolean
        Public Property ScrollBars As ScrollBars
        Public ReadOnly Property ShortcutKeyManager As New ShortcutKeyManager
        Public ReadOnly Property Rows As New RowCollection

        Public Sub New()
            SetStyle(ControlStyles.Selectable Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint, True)
            BackColor = Color.White
            Controls.Add(mobjEditor)
            Controls.Add(mscrBar)
            AddHandler mscrBar.ValueChanged, Sub() subLayout()
        End Sub

        ''' <summary>The editor while a cell is being edited, else Nothing.</summary>
        Public ReadOnly Property EditingControl As Control
            Get
                Return If(mobjEditor.Visible, mobjEditor, Nothing)
            End Get
        End Property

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
                If value < Rows.Count AndAlso mintCurrentRow >= value Then subHideEditor()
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
                subLayout()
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

        ''' <summary>Setting it validates the cell left, takes its value and moves to the cell.</summary>
        Public Property CurrentCellPosition As CellPosition
            Get
                Return New CellPosition(mintCurrentRow, mstrCurrentCell)
            End Get
            Set(value As CellPosition)
                If Not (value.RowIndex = mintCurrentRow AndAlso value.CellName = mstrCurrentCell) AndAlso Not fncValidate() Then Return
                EndEdit()
                subMoveTo(value.RowIndex, value.CellName)
            End Set
        End Property

        ''' <summary>Takes the text being edited as the cell's value and ends the edit.</summary>
        Public Function EndEdit() As Boolean
            If mobjEditor.Visible AndAlso CurrentCell IsNot Nothing Then
                Dim decValue As Decimal
                CurrentCell.Value = If(Decimal.TryParse(mobjEditor.Text.Replace(",", ""), decValue), CObj(decValue), Nothing)
                subHideEditor()
            End If
            Return True
        End Function

        Public Sub ClearSelection()
            subHideEditor()
            mintCurrentRow = -1
            mstrCurrentCell = ""
            Invalidate()
        End Sub

        Private Sub subHideEditor()
            If Not mobjEditor.Visible Then Return
            Dim blnFocused As Boolean = mobjEditor.ContainsFocus
            mobjEditor.Visible = False
            If blnFocused Then Focus()
            Invalidate()
        End Sub

        ''' <summary>Raises CellValidating for the current cell (blnEditOnly: only while it is being
        ''' edited); False when it is cancelled. The value is taken unless the handler took it
        ''' already (EndEdit).</summary>
        Private Function fncValidate(Optional blnEditOnly As Boolean = False) As Boolean
            If CurrentCell Is Nothing OrElse (blnEditOnly AndAlso Not mobjEditor.Visible) Then Return True
            Dim e As New CellValidatingEventArgs(mintCurrentRow, mstrCurrentCell, If(mobjEditor.Visible, mobjEditor.Text, CurrentCell.DisplayText))
            RaiseEvent CellValidating(Me, e)
            If e.Cancel Then Return False
            EndEdit()
            Return True
        End Function

        ''' <summary>Makes the cell current, raises CellEnter and starts editing it.</summary>
        Private Sub subMoveTo(intRow As Integer, strCell As String)
            If intRow < 0 OrElse intRow >= Rows.Count Then Return
            mintCurrentRow = intRow
            mstrCurrentCell = strCell
            subEnsureVisible()
            If mblnInCellEnter Then
                mblnEnterPending = True
                Return
            End If
            mblnInCellEnter = True
            Try
                Do
                    mblnEnterPending = False
                    subBeginEdit()
                    RaiseEvent CellEnter(Me, New CellEventArgs(mintCurrentRow, mstrCurrentCell))
                Loop While mblnEnterPending
            Finally
                mblnInCellEnter = False
            End Try
            Invalidate()
        End Sub

        ''' <summary>
        ''' Only a selectable NumericUpDownCell gets an editor here. Other cells are never edited in
        ''' place, unlike MultiRow, which gives each editable cell type its own editing control.
        ''' </summary>
        Private Sub subBeginEdit()
            subHideEditor()
            Dim cel = TryCast(CurrentCell, NumericUpDownCell)
            If cel Is Nothing OrElse [ReadOnly] OrElse Not cel.Selectable Then Return
            With mobjEditor
                .Minimum = Decimal.MinValue
                .Maximum = Decimal.MaxValue
                .DecimalPlaces = cel.DecimalPlaces
                .ThousandsSeparator = cel.ThousandsSeparator
                .Minimum = cel.Minimum
                .Maximum = cel.Maximum
                .TextAlign = If(cel.Style.TextAlign = MultiRowContentAlignment.MiddleRight, HorizontalAlignment.Right, HorizontalAlignment.Left)
                .Bounds = fncCellBounds(mintCurrentRow, cel)
                Dim decValue As Decimal
                Decimal.TryParse(Convert.ToString(cel.Value), decValue)
                .Value = Math.Max(.Minimum, Math.Min(.Maximum, decValue))
                .Text = cel.DisplayText
                .Visible = True
            End With
            RaiseEvent EditingControlShowing(Me, New EditingControlShowingEventArgs(mobjEditor))
            If Focused OrElse ContainsFocus Then mobjEditor.Focus()
            mobjEditor.Select(0, mobjEditor.Text.Length)
        End Sub

        ''' <summary>The cells that Enter stops at, in tab order.</summary>
        Private Function fncStops(intRow As Integer) As List(Of Cell)
            Return Rows(intRow).Cells.Where(Function(c) c.Selectable AndAlso c.TabStop AndAlso TypeOf c IsNot LabelCell AndAlso
                                                TypeOf c IsNot RowHeaderCell).OrderBy(Function(c) c.TabIndex).ToList()
        End Function

        Friend Sub MoveToNextCell()
            If CurrentRow Is Nothing OrElse Not fncValidate() Then Return
            Dim intRow As Integer = mintCurrentRow
            Dim lst = fncStops(intRow)
            Dim cur As Cell = CurrentCell
            Dim nxt = lst.FirstOrDefault(Function(c) c.TabIndex > If(cur Is Nothing, -1, cur.TabIndex))
            If nxt Is Nothing AndAlso intRow + 1 < Rows.Count Then
                intRow += 1
                nxt = fncStops(intRow).FirstOrDefault()
            End If
            If nxt IsNot Nothing Then subMoveTo(intRow, nxt.Name) Else subBeginEdit()
        End Sub

        Friend Sub MoveToPreviousRow()
            If mintCurrentRow > 0 Then
                subHideEditor()
                subMoveTo(mintCurrentRow - 1, mstrCurrentCell)
            End If
        End Sub

        ''' <summary>Runs the action of a short-cut key (Enter: the next cell).</summary>
        Friend Function fncShortcut(keyData As Keys) As Boolean
            ' Only keys registered on ShortcutKeyManager act here. MultiRow comes with default
            ' keys for the arrows and Tab that move the current cell, but none of them exist in
            ' this stub.
            If Not ShortcutKeyManager.Keys.ContainsKey(keyData) Then Return False
            ShortcutKeyManager.Keys(keyData).Execute(Me)
            Return True
        End Function

        Protected Overrides Function ProcessDialogKey(keyData As Keys) As Boolean
            Return fncShortcut(keyData) OrElse MyBase.ProcessDialogKey(keyData)
        End Function

        Protected Overrides Sub OnKeyPress(e As KeyPressEventArgs)
            MyBase.OnKeyPress(e)
            ' Only the event is raised here and the cell's Value is left unchanged, so a handler
            ' must toggle it. MultiRow's check box cell changes its own value when it is clicked.
            If e.KeyChar = " "c AndAlso TypeOf CurrentCell Is CheckBoxCell AndAlso Not [ReadOnly] Then
                RaiseEvent CellContentClick(Me, New CellEventArgs(mintCurrentRow, mstrCurrentCell))
                Invalidate()
            End If
        End Sub

        Protected Overrides Sub OnEnter(e As EventArgs)
            MyBase.OnEnter(e)
            If CurrentRow Is Nothing AndAlso Rows.Count > 0 Then subMoveTo(0, fncStops(0).Select(Function(c) c.Name).FirstOrDefault())
        End Sub

        ''' <summary>The focus the grid gets (on entering it, or given back after a dialog) goes on to the
        ''' cell being edited.</summary>
        Protected Overrides Sub OnGotFocus(e As EventArgs)
            MyBase.OnGotFocus(e)
            If mobjEditor.Visible Then mobjEditor.Focus()
        End Sub

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            Focus()
            Dim hit = fncHitTest(e.Location)
            If hit Is Nothing Then Return
            If Not (hit.Item1 = mintCurrentRow AndAlso hit.Item2.Name = mstrCurrentCell) Then
                If hit.Item2.Selectable AndAlso TypeOf hit.Item2 IsNot LabelCell AndAlso TypeOf hit.Item2 IsNot RowHeaderCell AndAlso fncValidate() Then
                    subMoveTo(hit.Item1, hit.Item2.Name)
                End If
            End If
            If TypeOf hit.Item2 Is CheckBoxCell AndAlso Not [ReadOnly] AndAlso hit.Item1 = mintCurrentRow Then
                Dim args As New CellEventArgs(hit.Item1, hit.Item2.Name)
                If e.Clicks > 1 Then RaiseEvent CellContentDoubleClick(Me, args) Else RaiseEvent CellContentClick(Me, args)
                Invalidate()
            End If
        End Sub

        ''' <summary>Leaving the grid takes the value being edited, when it passes CellValidating.</summary>
        Protected Overrides Sub OnValidating(e As System.ComponentModel.CancelEventArgs)
            MyBase.OnValidating(e)
            If Not fncValidate(True) Then e.Cancel = True
        End Sub

#Region "Layout and drawing"

        Private ReadOnly Property HeaderHeight As Integer
            Get
                ' Only the first column header section's height counts here, whereas MultiRow
                ' stacks all of its column header sections above the rows.
                Return If(mobjTemplate Is Nothing OrElse mobjTemplate.ColumnHeaders.Count = 0, 0, mobjTemplate.ColumnHeaders(0).Height)
            End Get
        End Property

        Private ReadOnly Property RowHeight As Integer
            Get
                Return Math.Max(1, If(mobjTemplate Is Nothing, 20, mobjTemplate.Row.Height))
            End Get
        End Property

        Private Function fncCellBounds(intRow As Integer, cel As Cell) As Rectangle
            Return New Rectangle(cel.Location.X, HeaderHeight + (intRow - mscrBar.Value) * RowHeight + cel.Location.Y, cel.Size.Width, cel.Size.Height)
        End Function

        Private Function fncHitTest(pt As Point) As Tuple(Of Integer, Cell)
            If pt.Y < HeaderHeight Then Return Nothing
            Dim intRow As Integer = (pt.Y - HeaderHeight) \ RowHeight + mscrBar.Value
            If intRow >= Rows.Count Then Return Nothing
            For Each cel In Rows(intRow).Cells
                If fncCellBounds(intRow, cel).Contains(pt) Then Return Tuple.Create(intRow, cel)
            Next
            Return Nothing
        End Function

        Private Sub subEnsureVisible()
            Dim intVisible As Integer = Math.Max(1, (Height - HeaderHeight) \ RowHeight)
            If mintCurrentRow < mscrBar.Value Then
                mscrBar.Value = mintCurrentRow
            ElseIf mintCurrentRow >= mscrBar.Value + intVisible Then
                mscrBar.Value = Math.Min(mscrBar.Maximum, mintCurrentRow - intVisible + 1)
            End If
        End Sub

        Private Sub subLayout()
            mscrBar.Maximum = Math.Max(0, Rows.Count - 1)
            mscrBar.LargeChange = Math.Max(1, (Height - HeaderHeight) \ RowHeight)
            If mobjEditor.Visible AndAlso CurrentCell IsNot Nothing Then mobjEditor.Bounds = fncCellBounds(mintCurrentRow, CurrentCell)
            Invalidate()
        End Sub

        Protected Overrides Sub OnResize(e As EventArgs)
            MyBase.OnResize(e)
            subLayout()
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            If mobjTemplate Is Nothing Then Return
            For Each sec In mobjTemplate.ColumnHeaders
                For Each cel In sec.Cells
                    subDrawCell(e.Graphics, New Rectangle(cel.Location, cel.Size), cel, Color.Gainsboro, CStr(cel.Value))
                Next
            Next
            e.Graphics.SetClip(New Rectangle(0, HeaderHeight, Width, Height - HeaderHeight))
            For r = mscrBar.Value To Rows.Count - 1
                ' Only the first gradient color of the alternating style is read, as the back
                ' color of every odd row. Its BackColor and other settings are ignored here,
                ' unlike MultiRow.
                Dim back As Color = If(r Mod 2 = 1 AndAlso AlternatingRowsDefaultCellStyle.GradientColors IsNot Nothing,
                                       AlternatingRowsDefaultCellStyle.GradientColors(0), Color.White)
                For Each cel In Rows(r).Cells
                    Dim strText As String = cel.DisplayText
                    ' A row header always shows its 1-based row number here. Its ValueFormat and
                    ' ShowIndicator are ignored, whereas MultiRow formats the header and draws the
                    ' row indicator according to them.
                    If TypeOf cel Is RowHeaderCell Then strText = (r + 1).ToString()
                    If TypeOf cel Is CheckBoxCell Then strText = If(Val(cel.Value) <> 0, "☑", "☐")
                    Dim c As Color = If(r = mintCurrentRow AndAlso cel.Name = mstrCurrentCell, Color.LightYellow,
                                        If(cel.Style.BackColor.IsEmpty OrElse cel.Style.BackColor = Color.White, back, cel.Style.BackColor))
                    subDrawCell(e.Graphics, fncCellBounds(r, cel), cel, c, strText)
                Next
            Next
        End Sub

        ''' <summary>
        ''' Every cell is drawn as a filled rectangle with a gray edge and its text. Borders,
        ''' gradients, images and check box or spin controls are not drawn as MultiRow draws them; a
        ''' check box appears only as a glyph character.
        ''' </summary>
        Private Sub subDrawCell(g As Graphics, rect As Rectangle, cel As Cell, back As Color, strText As String)
            Using br As New SolidBrush(back)
                g.FillRectangle(br, rect)
            End Using
            g.DrawRectangle(Pens.Gray, rect)
            Dim flags As TextFormatFlags = TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis
            Select Case cel.Style.TextAlign
                Case MultiRowContentAlignment.MiddleRight : flags = flags Or TextFormatFlags.Right
                Case MultiRowContentAlignment.MiddleCenter : flags = flags Or TextFormatFlags.HorizontalCenter
            End Select
            TextRenderer.DrawText(g, strText, If(cel.Style.Font, Font), rect, If(cel.Style.ForeColor.IsEmpty, Color.Black, cel.Style.ForeColor), flags)
        End Sub

#End Region

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace
