Option Strict Off
Option Explicit On

''' <summary>
''' EOSコードからJANを求める
''' </summary>
Public Class frmEosCode
    Inherits Form

    Public gstrJan As String = ""

    ''' <summary>
    ''' 1:該当1件(gstrJan) 0:該当なし その他:複数(画面で選択)
    ''' </summary>
    Public Function GetJanFromEosCode(ByVal lngEos As Long, ByVal intTenpo As Integer, ByVal intX As Integer) As Integer
        Throw New NotImplementedException()
    End Function

End Class
