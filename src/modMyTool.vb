Option Strict Off
Option Explicit On

Module modMyTool

    '-------------------------------------------------------------------------------
    '   書式付きの文字列(2024/03/15, 1,234)を数値にする。空・不正は 0
    '-------------------------------------------------------------------------------
    Public Function fncCheck_CInt(ByVal strValue As String) As Integer
        Return CInt(fncCheck_CLng(strValue))
    End Function

    Public Function fncCheck_CLng(ByVal strValue As String) As Long
        Dim decValue As Decimal
        If strValue Is Nothing Then Return 0
        If Not Decimal.TryParse(strValue.Replace("/", "").Replace(",", "").Trim(), decValue) Then Return 0
        Return CLng(Math.Round(decValue, MidpointRounding.AwayFromZero))
    End Function

    '-------------------------------------------------------------------------------
    '   税込額から税抜額を求める
    '-------------------------------------------------------------------------------
    Public Function fncGet税抜額(ByVal decKin As Decimal, ByVal intHasu As Integer, ByVal intX As Integer, ByVal intDate As Integer) As Decimal
        Throw New NotImplementedException()
    End Function

    '-------------------------------------------------------------------------------
    '   カレンダーを表示し、選択された日付をテキストに入れる
    '-------------------------------------------------------------------------------
    Public Function subShowCalendar(ByVal txt As Object, ByVal frm As Form) As Boolean
        Throw New NotImplementedException()
    End Function

End Module
