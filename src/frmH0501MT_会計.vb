Option Strict Off
Option Explicit On

''' <summary>
''' 会計(F5)：支払の入力
''' </summary>
Public Class frmH0501MT_会計
    Inherits Form

    Private ReadOnly mfrmParent As frmH0501MT

    Public mdec売価計 As Decimal
    Public mdec消費税 As Decimal
    Public mdec伝票合計 As Decimal
    Public mdec小計値引 As Decimal
    Public mdec小計値引対象額 As Decimal
    Friend lblTtax As New Label

    Public Sub New(ByVal frmParent As frmH0501MT)
        mfrmParent = frmParent
    End Sub

End Class
