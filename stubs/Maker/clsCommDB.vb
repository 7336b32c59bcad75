' Stand-in for the maker's clsCommDB library: the shared database and session object, and its
' start-up settings file.
Imports Oracle.DataAccess.Client

Namespace clsCommDB
    ''' <summary>The start-up settings (every value kept as text, as the file holds it).</summary>
    Public Class Xml初期設定Data
        Public Xml会社 As String
        Public Xml店舗 As String
        Public Xml名称 As String
        Public Xml端末 As String
        Public Xml端末名称 As String
        Public Xml担当者 As String
        Public Xml複数起動 As String
        Public Xmlオラクル As String
        Public XmlCSV_READ_PATH As String
        Public XmlCSV_READ_PATHLast As String
        Public XmlCSV_READ_Last As String
        Public XmlCSV_WRITE_PATH As String
        Public XmlCSV_WRITE_PATHLast As String
        Public XmlCSV_WRITE_Last As String
        Public XmlEXCEL_PATH As String
        Public XmlPDF_PATH As String
        Public XmlLOG_PATH As String
        Public XmlLOG As String
        Public Xml端末Level As String
        Public Xml担当Level As String
        Public XmlメンテMode As String
        Public Xml実行チェック As String
        Public XmlSuperPassWord As String
        Public XmlPrintNo As String
        Public Xml検索 As String
        Public Xml処理店舗 As String
        Public Xml週開始曜日 As String
        Public Xmlプリンター As String
        Public Xml合計検証 As String
        Public Xml複数実行 As String
        Public Xml履歴実行 As String
        Public XmlMATE As String
        Public Xml発仕分配 As String
        Public Xml伝票変更Pass As String
        Public Xml伝票削除Pass As String
        Public Xml下代表示 As String
    End Class

    Public Class mclsCommDB
        Public mcnnMate As New OracleConnection()
        Public mstrPATH As String = ""
        Public mstrPGMID As String = ""
        Public Xml初期設定 As New Xml初期設定Data
        ''' <summary>0:ローカル 1:リモート</summary>
        Public gintSYS_TYPE As Integer
        ''' <summary>1:複数税率</summary>
        Public MultipleTax As Integer
        Public mintSYSDATE As Integer
        Public mintSYSDATE_Time As Integer
        Public mintPrintSEQ_999 As Integer

        Public Function pfc共通開始(arg As Object) As Boolean
            Throw New NotImplementedException()
        End Function

        Public Function pfcDBOpen() As Boolean
            Throw New NotImplementedException()
        End Function

        Public Function pfcGetSysdate() As Boolean
            Throw New NotImplementedException()
        End Function

        Public Function pfcGetRrinrSEQ_999() As Boolean
            Throw New NotImplementedException()
        End Function

        Public Sub psbログ出力(strMsg As String)
            Throw New NotImplementedException()
        End Sub

        Public Sub psbログ出力ERR(strPGMID As String, strMsg As String, ex As Exception)
            Throw New NotImplementedException()
        End Sub

        Public Sub psb共通終了()
            Throw New NotImplementedException()
        End Sub

        Public Function QueryStructure(Of T)(strSQL As String) As List(Of T)
            Throw New NotImplementedException()
        End Function
    End Class
End Namespace
