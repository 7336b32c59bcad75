Option Strict Off
Option Explicit On

Partial Public Class frmH0501MT

#Region "ヘッダー項目の制御"

    ''' <summary>
    ''' 画面定義XMLを読み込む
    ''' </summary>
    Private Sub subXml_画面定義_Read()
        Throw New NotImplementedException()
    End Sub

    ''' <summary>
    ''' 画面定義XMLの各行を項目データにする
    ''' </summary>
    Private Sub subXml_to_項目Data()
        Throw New NotImplementedException()
    End Sub

    ''' <summary>
    ''' 項目データをヘッダー項目に反映する
    ''' </summary>
    Private Sub sub画面項目セット処理()
        Throw New NotImplementedException()
    End Sub

    ''' <summary>
    ''' ヘッダー項目の初期化
    ''' </summary>
    Private Sub subInit_KeyControl(ByVal blnKeyInit As Boolean)
        Throw New NotImplementedException()
    End Sub

    ''' <summary>
    ''' ヘッダーの最初の項目にフォーカスを移す
    ''' </summary>
    Private Sub subSetFocus_KeyControl()
        Throw New NotImplementedException()
    End Sub

    ''' <summary>
    ''' ヘッダーのキー項目のチェック
    ''' </summary>
    Private Function fncCheck_HeddaKeyValue() As Boolean
        Throw New NotImplementedException()
    End Function

#End Region

#Region "共通関数"

    ''' <summary>
    ''' 端数処理
    ''' </summary>
    Public Function fncRound(ByVal decValue As Decimal, ByVal intDigits As Integer, ByVal intMode As Integer) As Decimal
        Throw New NotImplementedException()
    End Function

    ''' <summary>
    ''' 税区分と税率から税の表示名を作る
    ''' </summary>
    Public Function fncGetTaxName(ByVal intTAXKUBN As Integer, ByVal decTAXRATE As Decimal) As String
        Throw New NotImplementedException()
    End Function

    ''' <summary>
    ''' プリンターの存在チェック(無ければ既定のプリンター)
    ''' </summary>
    Private Function fncCheckPrinter(ByVal strPrinter As String) As String
        Throw New NotImplementedException()
    End Function

    ''' <summary>
    ''' JANのチェックデジットのチェック
    ''' </summary>
    Private Function fncCheckJAN_Tool(ByVal strJAN As String, ByVal blnCancel As Boolean) As Boolean
        Throw New NotImplementedException()
    End Function

#End Region

End Class
