' Stand-in for the maker's cls共通 library: tax arithmetic, JAN check digits and the staff password.
Namespace cls共通
    Public Class mclsTAX
        ''' <summary>The tax on an amount, rounded to the yen by the rounding code
        ''' (0 切り捨て, 1 四捨五入, 2 切り上げ; towards or away from zero for a negative amount).</summary>
        Private Shared Function fncTax(decBase As Decimal, decRate As Decimal, decDivisor As Decimal, intHasu As Integer) As Decimal
            Dim decTax As Decimal = decBase * decRate / decDivisor
            Select Case intHasu
                Case 1 : Return Math.Round(decTax, MidpointRounding.AwayFromZero)
                Case 2 : Return Math.Sign(decTax) * Math.Ceiling(Math.Abs(decTax))
                Case Else : Return Math.Truncate(decTax)
            End Select
        End Function

        ''' <summary>The tax-included price of a tax-excluded one (decRate in percent).</summary>
        Public Function GetPriceWithTax(decPrice As Decimal, decRate As Decimal, intX As Integer, intHasu As Integer) As Decimal
            Return decPrice + fncTax(decPrice, decRate, 100D, intHasu)
        End Function

        ''' <summary>The tax-excluded price of a tax-included one (decRate in percent).</summary>
        Public Function GetPriceWithoutTax(decPrice As Decimal, decRate As Decimal, intX As Integer, intHasu As Integer) As Decimal
            Return decPrice - fncTax(decPrice, decRate, 100D + decRate, intHasu)
        End Function
    End Class

    Public Class mcls4Out5in
    End Class

    ''' <summary>The staff password input; the number typed is mintPassWord (0 when cancelled).</summary>
    Public Class mFrmPassWord
        Inherits Form
        Public mintPassWord As Integer

        Private ReadOnly mtxtPassWord As TextBox

        Public Sub New()
            mtxtPassWord = PassWordLayout.Layout(Me, "担当者パスワード")
        End Sub

        Protected Overrides Sub OnVisibleChanged(e As EventArgs)
            MyBase.OnVisibleChanged(e)
            If Visible Then mtxtPassWord.Text = "" : mintPassWord = 0
        End Sub

        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            If e.KeyCode = Keys.Enter Then
                e.SuppressKeyPress = True
                If Not Integer.TryParse(mtxtPassWord.Text, mintPassWord) Then mintPassWord = 0
                DialogResult = DialogResult.OK
            ElseIf e.KeyCode = Keys.Escape Then
                mintPassWord = 0
                DialogResult = DialogResult.Cancel
            End If
        End Sub
    End Class

    Public Class mClsＪＡＮ管理
        Public mlngInJAN As Long
        Public mlngOutJAN As Long

        ''' <summary>Appends the check digit to the 12-digit code mlngInJAN: mlngOutJAN.</summary>
        Public Function fncＪＡＮ_Chk_Add() As Boolean
            If mlngInJAN < 0 OrElse mlngInJAN > 999999999999L Then Return False
            Dim strJAN As String = mlngInJAN.ToString("000000000000")
            Dim intSum As Integer = 0
            For i = 0 To 11
                intSum += (AscW(strJAN(i)) - AscW("0"c)) * If(i Mod 2 = 0, 1, 3)
            Next
            mlngOutJAN = mlngInJAN * 10 + (10 - intSum Mod 10) Mod 10
            Return True
        End Function
    End Class
End Namespace
