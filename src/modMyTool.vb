Option Strict Off
Option Explicit On

Module modMyTool

    '-------------------------------------------------------------------------------
    '   書式付きの文字列(2024/03/15, 1,234)を数値にする。空・不正は 0
    '-------------------------------------------------------------------------------
    Public Function fncCheck_CInt(ByVal strValue As String) As Integer
        ' Narrows the Long from fncCheck_CLng, so "2024/03/15" becomes 20240315. A value outside
        ' the Integer range, such as "3,000,000,000", makes CInt throw an OverflowException rather
        ' than give 0.
        Return CInt(fncCheck_CLng(strValue))
    End Function

    Public Function fncCheck_CLng(ByVal strValue As String) As Long
        Dim decValue As Decimal
        ' Nothing gives 0 before any string method is called on it.
        If strValue Is Nothing Then Return 0
        ' Slashes and commas are removed before parsing with the current culture, so "1,234"
        ' parses as 1234 and "2024/03/15" as 20240315. Empty, blank or non-numeric text fails
        ' TryParse and gives 0.
        If Not Decimal.TryParse(strValue.Replace("/", "").Replace(",", "").Trim(), decValue) Then Return 0
        ' Fractions round half away from zero: 12.5 gives 13 and -2.5 gives -3. A value beyond the
        ' Long range makes CLng throw.
        Return CLng(Math.Round(decValue, MidpointRounding.AwayFromZero))
    End Function

    '-------------------------------------------------------------------------------
    '   税込額から税抜額を求める
    '-------------------------------------------------------------------------------
    Public Function fncGet税抜額(ByVal decKin As Decimal, ByVal intHasu As Integer, ByVal intX As Integer, ByVal intDate As Integer) As Decimal
        '日付時点の標準税率(最も高い税率)
        Dim decRate As Decimal = 0
        ' Keeps the highest RITU among the tax entries returned for the date. With no entries the
        ' rate stays 0.
        For Each udtTax As clsTAXMF.TaxInfo In gobjTaxmf.GetTaxInfoList(intDate)
            decRate = Math.Max(decRate, udtTax.RITU)
        Next
        ' Passes the amount and the rate, then intX ahead of intHasu. The result is whatever
        ' GetPriceWithoutTax returns for them.
        Return gobj共通TAX.GetPriceWithoutTax(decKin, decRate, intX, intHasu)
    End Function

    '-------------------------------------------------------------------------------
    '   カレンダーを表示し、選択された日付をテキストに入れる
    '-------------------------------------------------------------------------------
    Public Function subShowCalendar(ByVal txt As Object, ByVal frm As Form) As Boolean
        Dim dtmDate As Date
        ' Allows a single-date selection and sits 4 pixels in from the dialog's client edge.
        Dim calDate As New MonthCalendar With {.MaxSelectionCount = 1, .Location = New Point(4, 4)}
        calDate.Font = New Font(calDate.Font.FontFamily, 8)     'Mono は既定のフォントでは日を描かない
        ' KeyPreview lets the form's KeyDown handler see Enter and Escape before the calendar
        ' control does.
        Dim frmCalendar As New Form With {.Text = "カレンダー", .FormBorderStyle = FormBorderStyle.FixedDialog, .StartPosition = FormStartPosition.CenterParent,
            .MinimizeBox = False, .MaximizeBox = False, .ShowInTaskbar = False, .KeyPreview = True}

        ' The text is read late-bound (Option Strict Off, txt As Object), so txt must expose a
        ' Text property. "2024/03/15" becomes 20240315 and parses as that date. Empty or
        ' unparsable text gives 0, "00000000" fails the exact parse, and the calendar keeps its
        ' default date.
        If Date.TryParseExact(fncCheck_CInt(txt.Text).ToString("00000000"), "yyyyMMdd", Nothing, Globalization.DateTimeStyles.None, dtmDate) Then
            calDate.SetDate(dtmDate)
        End If
        frmCalendar.Controls.Add(calDate)
        ' Sized after the calendar is added, so the dialog wraps it with a 4-pixel margin on every
        ' side.
        frmCalendar.ClientSize = New Size(calDate.Width + 8, calDate.Height + 8)
        ' Clicking a day closes the dialog as accepted.
        AddHandler calDate.DateSelected, Sub() frmCalendar.DialogResult = DialogResult.OK
        ' Enter accepts whatever date is selected and Escape cancels; other keys still reach the
        ' calendar.
        AddHandler frmCalendar.KeyDown, Sub(sender As Object, e As KeyEventArgs)
                                            If e.KeyCode = Keys.Enter Then frmCalendar.DialogResult = DialogResult.OK
                                            If e.KeyCode = Keys.Escape Then frmCalendar.DialogResult = DialogResult.Cancel
                                        End Sub
        ' Cancel, Escape or closing the window returns False and leaves the text unchanged.
        If frmCalendar.ShowDialog(frm) <> DialogResult.OK Then Return False
        ' Written as yyyy/MM/dd, which fncCheck_CInt reads back as a yyyyMMdd number on the next
        ' call. In a .NET custom format the slash prints the current culture's date separator.
        txt.Text = calDate.SelectionStart.ToString("yyyy/MM/dd")
        Return True
    End Function

End Module
