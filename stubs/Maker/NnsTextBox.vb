' Stand-in for the maker's NnsTextBox control: the text box of the header fields. It takes only
' the characters of its mode, selects its text on entry, moves on with Enter (NnsNextFocus), and on
' leaving checks the value against its range (NnsMsg when it is out) and formats it (NnsFormat).
Namespace NnsTextBox
    Public Class NnsTextBox
        Inherits TextBox

        Public Enum CHAR_MODE
            _DEFAULT = 0
        End Enum

        Public Enum USE_MODE
            NUM_MODE = 0
            DATE_MODE = 1
            TEXT_MODE = 2
        End Enum

        ''' <summary>False while the check on leaving a box must be skipped (shared by every box).</summary>
        Public Shared Property NnsExitCheckSh As Boolean = True

        Public Property NnsCharMode As CHAR_MODE
        Public Property NnsDecimal As Integer
        Public Property NnsDefault As String = ""
        Public Property NnsErrValue As Boolean
        Public Property NnsExitCheck As Boolean
        Public Property NnsFormat As String = ""
        Public Property NnsMaxByte As Integer
        Public Property NnsMaxValue As Decimal
        Public Property NnsMinValue As Decimal
        Public Property NnsMode As USE_MODE
        Public Property NnsMsg As String = ""
        Public Property NnsNextFocus As Boolean
        Public Property NnsOnlyChar As String = ""
        Public Property NnsSelAll As Boolean
        Public Property Nnsﾏｲﾅｽ As Boolean

        Protected Overrides Sub OnKeyPress(e As KeyPressEventArgs)
            If NnsMode <> USE_MODE.TEXT_MODE AndAlso Not Char.IsControl(e.KeyChar) AndAlso Not Char.IsDigit(e.KeyChar) Then
                e.Handled = Not ((e.KeyChar = "-"c AndAlso Nnsﾏｲﾅｽ) OrElse (e.KeyChar = "."c AndAlso NnsDecimal > 0) OrElse
                                 (e.KeyChar = "/"c AndAlso NnsMode = USE_MODE.DATE_MODE) OrElse NnsOnlyChar.Contains(e.KeyChar))
            End If
            MyBase.OnKeyPress(e)
        End Sub

        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            If e.KeyCode = Keys.Enter AndAlso NnsNextFocus AndAlso Not e.Handled Then
                e.SuppressKeyPress = True
                FindForm()?.SelectNextControl(Me, True, True, True, True)
            End If
        End Sub

        Protected Overrides Sub OnEnter(e As EventArgs)
            MyBase.OnEnter(e)
            If NnsSelAll Then BeginInvoke(New Action(AddressOf SelectAll))
        End Sub

        Protected Overrides Sub OnValidating(e As System.ComponentModel.CancelEventArgs)
            MyBase.OnValidating(e)
            If e.Cancel OrElse NnsMode = USE_MODE.TEXT_MODE Then Return
            If Text.Trim() = "" Then
                Text = NnsDefault
                Return
            End If
            Dim decValue As Decimal
            Dim blnOK As Boolean = Decimal.TryParse(Text.Replace("/", "").Replace(",", ""), decValue)
            If blnOK AndAlso NnsMode = USE_MODE.DATE_MODE Then
                blnOK = Date.TryParseExact(decValue.ToString("00000000"), "yyyyMMdd", Nothing, Globalization.DateTimeStyles.None, Nothing)
            End If
            If NnsExitCheck AndAlso NnsExitCheckSh AndAlso Not (blnOK AndAlso NnsMinValue <= decValue AndAlso decValue <= NnsMaxValue) Then
                MessageBox.Show(NnsMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                e.Cancel = True
            ElseIf blnOK AndAlso NnsFormat <> "" Then
                Text = decValue.ToString(NnsFormat)
            End If
        End Sub
    End Class
End Namespace
