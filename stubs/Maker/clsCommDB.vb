' Stand-in for the maker's clsCommDB library: the shared database and session object, and its
' start-up settings file.
Imports System.IO
Imports System.Text.RegularExpressions
Imports System.Xml.Serialization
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

        ''' <summary>The start-up settings file: INI\初期設定.xml beside the program.</summary>
        Private ReadOnly Property Xmlファイル As String
            Get
                Return Path.Combine(mstrPATH, "INI", "初期設定.xml")
            End Get
        End Property

        ''' <summary>Loads the start-up settings and makes the connection from them.</summary>
        Public Function pfc共通開始(arg As Object) As Boolean
            Try
                Using sr As New StreamReader(Xmlファイル)
                    Xml初期設定 = DirectCast(New XmlSerializer(GetType(Xml初期設定Data)).Deserialize(sr), Xml初期設定Data)
                End Using
                If mcnnMate.State = ConnectionState.Closed Then mcnnMate.ConnectionString = Xml初期設定.Xmlオラクル
                Return True
            Catch ex As Exception
                psbログ出力ERR(mstrPGMID, Xmlファイル, ex)
                Return False
            End Try
        End Function

        Public Function pfcDBOpen() As Boolean
            Try
                mcnnMate.Open()
                Using cmd = mcnnMate.CreateCommand()
                    cmd.CommandText = "SELECT MULTITAX FROM SYSTM WHERE KAISYA = :KAISYA"
                    cmd.Parameters.Add("KAISYA", OracleDbType.Int32).Value = CInt(Xml初期設定.Xml会社)
                    MultipleTax = CInt(If(cmd.ExecuteScalar(), 0))
                End Using
                Return True
            Catch ex As Exception
                psbログ出力ERR(mstrPGMID, "pfcDBOpen", ex)
                Return False
            End Try
        End Function

        ''' <summary>The database clock: mintSYSDATE (yyyymmdd) and mintSYSDATE_Time (hhmmss).</summary>
        Public Function pfcGetSysdate() As Boolean
            Try
                Using cmd = mcnnMate.CreateCommand()
                    cmd.CommandText = "SELECT TO_CHAR(LOCALTIMESTAMP, 'YYYYMMDD'), TO_CHAR(LOCALTIMESTAMP, 'HH24MISS')"
                    Using rdr = cmd.ExecuteReader()
                        rdr.Read()
                        mintSYSDATE = CInt(rdr(0))
                        mintSYSDATE_Time = CInt(rdr(1))
                    End Using
                End Using
                Return True
            Catch ex As Exception
                psbログ出力ERR(mstrPGMID, "pfcGetSysdate", ex)
                Return False
            End Try
        End Function

        ''' <summary>The next print sequence number (mintPrintSEQ_999).</summary>
        Public Function pfcGetRrinrSEQ_999() As Boolean
            Try
                Using cmd = mcnnMate.CreateCommand()
                    cmd.CommandText = "SELECT NEXTVAL('SEQ_PRINT_999')"
                    mintPrintSEQ_999 = CInt(cmd.ExecuteScalar())
                End Using
                Return True
            Catch ex As Exception
                psbログ出力ERR(mstrPGMID, "pfcGetRrinrSEQ_999", ex)
                Return False
            End Try
        End Function

        ''' <summary>Appends a line to the day's log file under XmlLOG_PATH.</summary>
        Public Sub psbログ出力(strMsg As String)
            Dim strDir As String = If(String.IsNullOrEmpty(Xml初期設定.XmlLOG_PATH), Path.Combine(mstrPATH, "LOG"), Xml初期設定.XmlLOG_PATH)
            Try
                Directory.CreateDirectory(strDir)
                File.AppendAllText(Path.Combine(strDir, mstrPGMID & "_" & Now.ToString("yyyyMMdd") & ".log"),
                                   Now.ToString("yyyy/MM/dd HH:mm:ss ") & strMsg & Environment.NewLine)
            Catch
            End Try
        End Sub

        Public Sub psbログ出力ERR(strPGMID As String, strMsg As String, ex As Exception)
            psbログ出力("ERR " & strPGMID & " " & strMsg & If(ex Is Nothing, "", " " & ex.Message))
        End Sub

        ''' <summary>Writes the start-up settings back (the form changes some of them on close).</summary>
        Public Sub psb共通終了()
            Using sw As New StreamWriter(Xmlファイル, False)
                Dim xs As New XmlSerializer(GetType(Xml初期設定Data))
                xs.Serialize(sw, Xml初期設定)
            End Using
        End Sub

        ''' <summary>The rows of a query as structures: each column goes to the field of the same
        ''' name, with or without its type prefix (BTANKA1 to mdecBTanka1).</summary>
        Public Function QueryStructure(Of T)(strSQL As String) As List(Of T)
            Dim lst As New List(Of T)
            Dim dtb As New DataTable
            Using cmd = mcnnMate.CreateCommand()
                cmd.CommandText = strSQL
                cmd.Fill(dtb)
            End Using
            For Each row As DataRow In dtb.Rows
                Dim obj As ValueType = DirectCast(Activator.CreateInstance(GetType(T)), ValueType)
                For Each fld In GetType(T).GetFields()
                    Dim strName As String = Regex.Replace(fld.Name, "^m?(dec|int|lng|str|bln)(?=[A-Z])", "")
                    For Each col As DataColumn In dtb.Columns
                        If (String.Equals(col.ColumnName, fld.Name, StringComparison.OrdinalIgnoreCase) OrElse
                            String.Equals(col.ColumnName, strName, StringComparison.OrdinalIgnoreCase)) AndAlso Not IsDBNull(row(col)) Then
                            fld.SetValue(obj, Convert.ChangeType(row(col), fld.FieldType))
                        End If
                    Next
                Next
                lst.Add(DirectCast(CObj(obj), T))
            Next
            Return lst
        End Function
    End Class
End Namespace
