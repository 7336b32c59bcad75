Option Strict Off
Option Explicit On

''' <summary>
''' 設定(Shift+F5)：ヘッダー項目の設定
''' </summary>
Public Class frmH0501MT_設定
    Inherits Form

End Class
