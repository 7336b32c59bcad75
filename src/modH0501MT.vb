' Holds the program-wide state for the screen identified by gstrPGMID, and the start-up routines
' that fill that state. fncStartMain copies the XML initial settings held by gobjCommDB into the
' gIni fields. fncInitDB then opens the Oracle connection, hands that connection and gobjCommDB to
' the master-access helpers, and reads system-master and name-master settings into globals.
' gobjCommDB must be assigned by the caller before fncStartMain runs, and fncInitDB must follow it
' because every lookup it makes is keyed by gintIni会社. After start-up, subAdd売上合計 appends payment
' rows to the shared totals array, and fncCheck_Bara and Get返品元伝票日付 query masters and slip data
' through the same connection.
Option Explicit On
Option Strict Off

Imports Oracle.DataAccess.Client

Module modH0501MT

    ''' <summary>
    ''' One payment line of a slip as passed to subAdd売上合計; only the amount, credit type and credit
    ''' count are copied into the totals row, and the change and no-change amounts are not read
    ''' there.
    ''' </summary>
    Public Structure T_取引行
        Public dec取引金額 As Decimal
        Public dec釣銭 As Decimal
        Public intCredit区分 As Integer
        Public intCredit回数 As Integer
        Public dec釣無し金額 As Decimal
    End Structure

    ''' <summary>
    ''' Values 1 to 10 match C_MAX_項目, so a KeyCtrl value can index gudt項目Data directly and element
    ''' 0 stays unused; keep the order in step with the entry items as the trailing note asks.
    ''' </summary>
    Public Enum KeyCtrl As Integer    'Entry項目のenumと合わせる事
        区分 = 1
        納品書印刷 = 2
        店舗 = 3
        顧客 = 4
        客層 = 5
        担当者 = 6
        備考 = 7
        レジ番号 = 8
        売上日付 = 9
        伝票番号 = 10
    End Enum

    ''' <summary>
    ''' Program ID handed to gobjCommDB in fncStartMain before the common start-up runs.
    ''' </summary>
    Public gstrPGMID As String = "H0501MT"
    ''' <summary>
    ''' Starts as Nothing and is never created in this module, so the caller must assign it before
    ''' fncStartMain; fncStartMain, fncInitDB and Get返品元伝票日付 all dereference it.
    ''' </summary>
    Public gobjCommDB As clsCommDB.mclsCommDB = Nothing
    ''' <summary>
    ''' The master-access helpers below are created here but cannot query until fncInitDB gives them
    ''' the shared connection and gobjCommDB.
    ''' </summary>
    Public gobjTanto As New clsTANTO.mclsTANTO
    Public gobjTenpo As New clsTENPO.mclsTENPO
    Public gobjSYOHN As New clsSYOHN.mclsSYOHN
    Public gobjSiire As New clsSIIRE.mclsSIIRE
    Public gobjBumon As New clsBUMON.mclsBUMON
    Public gobjSETMF As New clsSETMF.mclsSETMF
    Public gobjTaxmf As New clsTAXMF.mclsTAXMF
    Public gobjSystem As New clsSYSTM.mclsSYSTM
    Public gobjKmf As New clsKMF.mclsKMF
    Public gobjKmfSub As New clsKMFSUB.mclsKMFSUB
    Public gobjSName As New clsSNAME.mclsSNAME
    Public gobjURTZ As New clsURTZ.ClsURTZ
    Public gFrmMs_Get As New frmMASTER_GET.mfrmMASTER_GET
    Public gobjPassWord As New cls共通.mFrmPassWord
    Public gobj共通TAX As New cls共通.mclsTAX
    Public gobj共通JAN As New cls共通.mClsＪＡＮ管理
    Public gobj共通4Out5in As New cls共通.mcls4Out5in
    Public mobjDENP_Get As New frmDENP_GET.mFrmDENP_GET
    Public gobjTOKBI As Object '====2020/07追加
    ''' <summary>
    ''' Created only in fncInitDB with gobjCommDB as its argument, so it stays Nothing until that
    ''' call; its Use value is filled later in the same call.
    ''' </summary>
    Public gobjToH0161MT As clsTANAKAN配列.clsToH0161MT

    ''' <summary>
    ''' The gIni fields are filled once by fncStartMain from gobjCommDB.Xml初期設定; numeric ones pass
    ''' through CInt or CLng, so a non-numeric setting throws a conversion error there.
    ''' </summary>
    Public gintIni会社 As Integer                               ' 会社
    Public gintIni店舗 As Integer                               ' 店舗
    Public gstrIni名称 As String                                ' 名称
    Public gintIni端末 As Integer                               ' 端末
    Public gstrIni端末名称 As String                                ' 端末名称
    Public glngIni担当者 As Long                                ' 担当者 
    Public gintInt複数起動 As Integer                           ' 複数起動
    Public gstrIniオラクル As String                            ' オラクル
    Public gstrIniCSV_READ_PATH As String                       ' CSV_READ_PATH
    Public gstrIniCSV_READ_PATHLast As String                   ' CSV_READ_PATHLast
    Public gintIniCSV_READ_Last As Integer                      ' CSV_READ_Last
    Public gstrIniCSV_WRITE_PATH As String                      ' CSV_WRITE_PATH
    Public gstrIniCSV_WRITE_PATHLast As String                  ' CSV_WRITE_PATHLast
    Public gintIniCSV_WRITE_Last As Integer                     ' CSV_WRITE_Last
    Public gstrIniEXCEL_PATH As String                          ' EXCEL_PATH
    Public gstrIniPDF_PATH As String                           '' PDF_PATH追加 2017/15/16
    Public gstrIniLOG_PATH As String                            ' LOG_PATH
    Public gstrIniLOG As String                              ' LOG
    Public gintIni端末Level As Integer                          ' 端末Level
    Public gintIni担当Level As Integer                          ' 担当Level
    Public gintIniメンテMode As Integer                         ' メンテMode
    Public gblnIni実行chk As Boolean                            ' 実行チェック
    Public gintIniSuperPassWord As Integer                      ' SuperPassWord
    Public gintIniPrintNo As Integer                            ' PrintNo
    Public gintIni検索 As Integer                               ' 検索
    Public gintIni処理店舗 As Integer                           ' 処理店舗
    Public gintIni週開始曜日 As Integer                         ' 週開始曜日
    Public gstrIniプリンター As String = ""                     ' プリンター
    ''' <summary>
    ''' Like the other flag-style settings, only the values named in the trailing note are
    ''' described; the code here only stores them.
    ''' </summary>
    Public gintIni合計検証 As Integer                           ' 0:チェックしない 1:チェックする
    Public gintIni複数実行 As Integer                           ' 0:なし 1:あり
    Public gintIni履歴実行 As Integer                           ' 2010/05/26追加
    Public gintIniMATE As Integer                               ' 原価単価インポート区分
    Public gintIni発仕分配 As Integer                           ' 発仕分按分
    ''' <summary>伝票変更時、入力要
    ''' </summary>
    ''' <remarks></remarks>
    Public gintIni伝票変更Pass As Integer                       ' 伝票変更
    ''' <summary>伝票削除時、入力要
    ''' </summary>
    ''' <remarks></remarks>
    Public gintIni伝票削除Pass As Integer                       ' 伝票削除
    Public gintIni下代表示 As Integer                          ' 0:表示しない 1:する 2:する-金額明細のみ 2016.01.13
    ''' <summary>
    ''' Set from Application.StartupPath in fncStartMain and passed to gobjCommDB as its path.
    ''' </summary>
    Public gstrAPL_PATH As String ' 実行ファイル存在PATH
    ''' <summary>
    ''' Filled in fncInitDB from the database system date and time read by pfcGetSysdate, not from
    ''' the local clock.
    ''' </summary>
    Public gintSTART_Date As Integer
    Public gintSTART_Time As Integer

    ''' <summary>
    ''' Upper bound of gudt項目Data, so that array holds indices 0 to 10.
    ''' </summary>
    Public Const C_MAX_項目 As Integer = 10
    ''' <summary>
    ''' Upper limit for function-key numbers; the F constants below run from 1 to 21, within this
    ''' limit.
    ''' </summary>
    Public Const C_MAX_Fkey As Integer = 24
    Public Const C_SIZE_INIT As Integer = 5

    ''' <summary>
    ''' Fixed store code kept as a constant for comparisons elsewhere; nothing in this module uses
    ''' it.
    ''' </summary>
    Public Const C_本部店舗 As Integer = 99999

    Public gstrフリー処理 As String = ""
    ''' <summary>
    ''' Mode captions for the screen header, paired with the 処理Mode values and with the gcol colour
    ''' pairs below.
    ''' </summary>
    Public gstr新規処理 As String = "[ 新規処理 ]"
    Public gstr変更処理 As String = "[ 変更処理 ]"
    Public gstr削除処理 As String = "[ 削除処理 ]"
    Public gstr印字処理 As String = "[ 印字処理 ]"

    ''' <summary>
    ''' Members take the default values 0, 1 and 2 in declaration order, and genmMode starts in 新規.
    ''' </summary>
    Public Enum 処理Mode As Integer
        新規
        変更
        削除
    End Enum

    ''' <summary>
    ''' Per-item entry settings held in gudt項目Data, one element per KeyCtrl value.
    ''' </summary>
    Public Structure 項目
        Public strName As String    ' 項目名
        Public intLevel As Integer   '項目レベル
        Public intInit As Integer   '0:現行 1:最後 
        Public intIndex As Integer   '1～
        Public intTabStop As Integer   'False:読飛 True:停止
        Public intFocus As Integer
        Public strNewSet As String
        Public strMemo1 As String
        Public strMemo2 As String
    End Structure

    ''' <summary>
    ''' Fixed-size array from 0 to C_MAX_項目; with KeyCtrl starting at 1, element 0 is not tied to
    ''' any item.
    ''' </summary>
    Public gudt項目Data(C_MAX_項目) As 項目

    Public genmMode As 処理Mode = 処理Mode.新規

    '機能キー（F1～F12)
    Public Const F終了 As Integer = 1
    ''' <summary>
    ''' Function-key numbers; the gaps (2, 4, 14, 16, 18) have no constant here.
    ''' </summary>
    Public Const F中止 As Integer = 3
    Public Const F会計 As Integer = 5
    Public Const F新規 As Integer = 6
    Public Const F変更 As Integer = 7
    Public Const F削除 As Integer = 8
    Public Const F印刷 As Integer = 9
    Public Const F税変換 As Integer = 10
    Public Const F検索 As Integer = 11   '2010/08/06 1014⇒1011
    Public Const F実行 As Integer = 12
    Public Const F担当 As Integer = 13
    Public Const F印刷ｸﾘｱ As Integer = 15
    Public Const F設定 As Integer = 17   'shift+F8 2010/08/06
    Public Const F商品履歴 As Integer = 19
    Public Const F顧客履歴 As Integer = 20
    Public Const F緊急登録 As Integer = 21

    ''' <summary>
    ''' Starts as Nothing, as do the slip arrays below, until other code fills them.
    ''' </summary>
    Public gdtbPrint As DataTable = Nothing
    ''' <summary>
    ''' Detail and total rows of the current slip; subAdd売上合計 grows gudtGoukei in place and copies
    ''' its element 1, so that array must already be allocated before it is called.
    ''' </summary>
    Public gudtMeisai() As clsURTZ.ClsURTZ.Data_M
    Public gudtGoukei() As clsURTZ.ClsURTZ.Data_T
    Public gudtMeisaiMemo() As MeisaiMemo 'メモを格納
    Public gintReadMax As Integer

    ''' <summary>
    ''' Rounding setting copied from the system master in fncInitDB.
    ''' </summary>
    Public gint端数処理 As Integer
    ''' <summary>
    ''' Not dimensioned in this module.
    ''' </summary>
    Public gdec割引率Old() As Decimal

    ''' <summary>
    ''' Value from name-master sub 40, read in fncInitDB and also pushed into gobjSYOHN; when it is
    ''' 1, fncCheck_Bara queries the set master with store 0 instead of the given store.
    ''' </summary>
    Public gintSyohnTenpoLock As Integer
    Public gintPrintMode As Integer
    ''' <summary>
    ''' Normalised in fncInitDB to 1, 2 or 3, with gstrFunc12Nm set to the matching caption.
    ''' </summary>
    Public gintFunc12 As Integer
    Public gstrBillImagePath As String
    Public gintCursorOrderType As Integer
    Public gintUseTANKA As Integer
    Public gblnEnableRegNoInput As Boolean
    ''' <summary>
    ''' Starts as the system-master lock date; fncInitDB moves it back one month when the
    ''' name-master lock flag reads 0.
    ''' </summary>
    Public gintLockDate As Integer
    ''' <summary>
    ''' Cleared to String.Empty in fncInitDB before the lookup, so it stays empty when no
    ''' name-master row is found.
    ''' </summary>
    Public InvoiceRegistrationNo As String

    ''' <summary>
    ''' Foreground colours per mode; FromArgb takes red, green and blue from 0 to 255 at full
    ''' opacity.
    ''' </summary>
    Public gcolF会計 As System.Drawing.Color = System.Drawing.Color.Black
    Public gcolF新規 As System.Drawing.Color = System.Drawing.Color.Blue
    Public gcolF変更 As System.Drawing.Color = System.Drawing.Color.FromArgb(255, 130, 0)
    Public gcolF削除 As System.Drawing.Color = System.Drawing.Color.FromArgb(255, 0, 130)
    Public gcolF印字 As System.Drawing.Color = System.Drawing.Color.FromArgb(0, 130, 255)
    ''' <summary>
    ''' Background colours per mode, lighter tints paired with the foreground colours above.
    ''' </summary>
    Public gcolB会計 As System.Drawing.Color = System.Drawing.Color.FromArgb(235, 235, 235)
    Public gcolB新規 As System.Drawing.Color = System.Drawing.Color.LightCyan
    Public gcolB変更 As System.Drawing.Color = System.Drawing.Color.FromArgb(255, 255, 190)
    Public gcolB削除 As System.Drawing.Color = System.Drawing.Color.FromArgb(255, 190, 255)
    Public gcolB印字 As System.Drawing.Color = System.Drawing.Color.FromArgb(190, 255, 255)

    Public gblnFlgGuidMsg残す As Boolean = False
    ''' <summary>
    ''' Default number of transaction rows, replaced in fncInitDB only when the system master gives
    ''' a value above zero.
    ''' </summary>
    Public gintMaxGYO As Integer = 100                      '取引行最大行
    Public gint小計値引区分 As Integer = 0                 '0:非表示 1:小計下に表示

    ''' <summary>
    ''' Caption for function key 12, rewritten in fncInitDB together with gintFunc12.
    ''' </summary>
    Public gstrFunc12Nm As String = "全現金"
    Public gint敬称 As Integer = 0
    Public gintKYAKU_Lable_CD As Integer = 0
    Public gint値引端数処理 As Integer = 0
    Public gintRound原価 As Integer = 0
    Public gintRound売価 As Integer = 0
    Public gblnKMF売掛残 As Boolean = False
    Public gblnKMFSUB As Boolean = False
    Public gint割引Type As Integer = 0
    Public gintTrackingPro As Integer = 0
    Public gintTrackingProCD As Integer = 0
    Public gblnUpdateHedda As Boolean = False
    ''' <summary>
    ''' Not assigned anywhere in this module.
    ''' </summary>
    Public glngMrsJAN As Long
    ''' <summary>
    ''' fncInitDB does not reset this before its lookup, so it keeps 0 when the name-master row is
    ''' missing.
    ''' </summary>
    Public gintJAN_Head As Integer = 0
    Public glstData_T28 As New List(Of clsURTZ.ClsURTZ.Data_T) ' 2016/09/16

    ' Main Start
    Public Function fncStartMain() As Boolean
        ' Reused for the error message shown if the common start-up fails.
        Dim strBuf As String

        strBuf = ""

        ' The function returns False on every early exit; only the final Return reports success.
        fncStartMain = False
        gstrAPL_PATH = System.Windows.Forms.Application.StartupPath '実行ファイル存在PATH
        ' The path and program ID must be set before pfc共通開始 because the common start-up receives
        ' no other arguments here.
        gobjCommDB.mstrPATH = gstrAPL_PATH
        gobjCommDB.mstrPGMID = gstrPGMID
        ' On failure the message box is shown here, and the gIni fields are left unchanged for the
        ' caller.
        If gobjCommDB.pfc共通開始(Nothing) = False Then
            strBuf = "プログラム開始できませんでした。強制終了いたします。"
            Call MessageBox.Show(strBuf, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Function
        End If

        ' Each XML setting is a text value converted with CInt, CLng or CBool; an empty or
        ' non-numeric value throws instead of defaulting.
        gintIni会社 = CInt(gobjCommDB.Xml初期設定.Xml会社)
        gintIni店舗 = CInt(gobjCommDB.Xml初期設定.Xml店舗)
        gstrIni名称 = gobjCommDB.Xml初期設定.Xml名称
        gintIni端末 = CInt(gobjCommDB.Xml初期設定.Xml端末)
        gstrIni端末名称 = gobjCommDB.Xml初期設定.Xml端末名称
        glngIni担当者 = CLng(gobjCommDB.Xml初期設定.Xml担当者)
        gintInt複数起動 = CInt(gobjCommDB.Xml初期設定.Xml複数起動)
        gstrIniオラクル = gobjCommDB.Xml初期設定.Xmlオラクル
        gstrIniCSV_READ_PATH = gobjCommDB.Xml初期設定.XmlCSV_READ_PATH
        gstrIniCSV_READ_PATHLast = gobjCommDB.Xml初期設定.XmlCSV_READ_PATHLast
        gintIniCSV_READ_Last = CInt(gobjCommDB.Xml初期設定.XmlCSV_READ_Last)
        gstrIniCSV_WRITE_PATH = gobjCommDB.Xml初期設定.XmlCSV_WRITE_PATH
        gstrIniCSV_WRITE_PATHLast = gobjCommDB.Xml初期設定.XmlCSV_WRITE_PATHLast
        gintIniCSV_WRITE_Last = CInt(gobjCommDB.Xml初期設定.XmlCSV_WRITE_Last)
        gstrIniEXCEL_PATH = gobjCommDB.Xml初期設定.XmlEXCEL_PATH
        gstrIniPDF_PATH = gobjCommDB.Xml初期設定.XmlPDF_PATH
        gstrIniLOG_PATH = gobjCommDB.Xml初期設定.XmlLOG_PATH
        gstrIniLOG = gobjCommDB.Xml初期設定.XmlLOG
        gintIni端末Level = CInt(gobjCommDB.Xml初期設定.Xml端末Level)
        gintIni担当Level = CInt(gobjCommDB.Xml初期設定.Xml担当Level)
        gintIniメンテMode = CInt(gobjCommDB.Xml初期設定.XmlメンテMode)
        gblnIni実行chk = CBool(gobjCommDB.Xml初期設定.Xml実行チェック)
        gintIniSuperPassWord = CInt(gobjCommDB.Xml初期設定.XmlSuperPassWord)
        gintIniPrintNo = CInt(gobjCommDB.Xml初期設定.XmlPrintNo)
        gintIni検索 = CInt(gobjCommDB.Xml初期設定.Xml検索)
        gintIni処理店舗 = CInt(gobjCommDB.Xml初期設定.Xml処理店舗)
        gintIni週開始曜日 = CInt(gobjCommDB.Xml初期設定.Xml週開始曜日)
        gstrIniプリンター = gobjCommDB.Xml初期設定.Xmlプリンター
        gintIni合計検証 = CInt(gobjCommDB.Xml初期設定.Xml合計検証)
        gintIni複数実行 = CInt(gobjCommDB.Xml初期設定.Xml複数実行)
        gintIni履歴実行 = CInt(gobjCommDB.Xml初期設定.Xml履歴実行)
        gintIniMATE = CInt(gobjCommDB.Xml初期設定.XmlMATE)
        gintIni発仕分配 = CInt(gobjCommDB.Xml初期設定.Xml発仕分配)
        gintIni伝票変更Pass = CInt(gobjCommDB.Xml初期設定.Xml伝票変更Pass)
        gintIni伝票削除Pass = CInt(gobjCommDB.Xml初期設定.Xml伝票削除Pass)
        gintIni下代表示 = CInt(gobjCommDB.Xml初期設定.Xml下代表示)
        ' Reached only after every setting has been copied, so True also means the gIni fields are
        ' filled.
        Return True

    End Function

    ' DBのセットアップ
    Public Function fncInitDB() As String
        ' Not used in this function; the lock-date conversion below uses the module-level buffer
        ' only through its own local work.
        Dim strBuf As String

        ' データベースに接続する。
        If gobjCommDB.mcnnMate.State = ConnectionState.Closed Then
            If gobjCommDB.pfcDBOpen = False Then
                Return "データベースに接続できませんでした。強制終了いたします。"
            End If
        End If

        ' Every helper works on this single connection object, so opening or closing it affects
        ' all of them together.
        gobjTanto.mcnnMate = gobjCommDB.mcnnMate
        gobjTenpo.mcnnMate = gobjCommDB.mcnnMate
        gobjSYOHN.mcnnMate = gobjCommDB.mcnnMate
        gobjSiire.mcnnMate = gobjCommDB.mcnnMate
        gobjBumon.mcnnMate = gobjCommDB.mcnnMate
        gobjSETMF.mcnnMate = gobjCommDB.mcnnMate
        gobjTaxmf.mcnnMate = gobjCommDB.mcnnMate
        gobjSystem.mcnnMate = gobjCommDB.mcnnMate
        gobjKmf.mcnnMate = gobjCommDB.mcnnMate
        gobjSName.mcnnMate = gobjCommDB.mcnnMate
        gobjURTZ.mcnnMate = gobjCommDB.mcnnMate
        gFrmMs_Get.mcnnMate = gobjCommDB.mcnnMate
        mobjDENP_Get.mcnnMate = gobjCommDB.mcnnMate

        ' Helpers also get the common DB object for shared services; the two forms take it under
        ' their own field names.
        gobjTanto.mobjcommDB = gobjCommDB
        gobjTenpo.mobjcommDB = gobjCommDB
        gobjSYOHN.mobjcommDB = gobjCommDB
        gobjSiire.mobjcommDB = gobjCommDB
        gobjBumon.mobjcommDB = gobjCommDB
        gobjSETMF.mobjcommDB = gobjCommDB
        gobjTaxmf.mobjcommDB = gobjCommDB
        gobjSystem.mobjcommDB = gobjCommDB
        gobjKmf.mobjcommDB = gobjCommDB
        gobjKmfSub.mobjcommDB = gobjCommDB
        gobjSName.mobjcommDB = gobjCommDB
        gobjURTZ.mobjcommDB = gobjCommDB
        gFrmMs_Get.mobjCmn = gobjCommDB
        mobjDENP_Get.gobjCommDB = gobjCommDB
        ' Created only after gobjCommDB is connected; the Use value assigned further down needs
        ' this object to exist.
        gobjToH0161MT = New clsTANAKAN配列.clsToH0161MT(gobjCommDB)

        ' The start date and time come from the database rather than the client clock.
        Call gobjCommDB.pfcGetSysdate()
        gintSTART_Date = gobjCommDB.mintSYSDATE
        gintSTART_Time = gobjCommDB.mintSYSDATE_Time

        With gobjSystem

            ' 消費税率等を取得する
            .subシステム_Clear_All()
            .mudtSYSTM(0).mintKAISYA = gintIni会社
            If .fncシステム_get Then
                '端数処理-->追加：061016
                '１円単位にするか小数点１位にするかの設定（１の位を四捨五入するか）
                gint端数処理 = .mudtSYSTM(0).mintHASU
                ' A zero or negative row count leaves gintMaxGYO at its current value, 100 on the
                ' first call.
                If .mudtSYSTM(0).mintURDENGYO > 0 Then
                    gintMaxGYO = .mudtSYSTM(0).mintURDENGYO
                End If
                '電話番号はそのままを格納
                SysNm = .mudtSYSTM(0).mstrNM
                SysTel = .mudtSYSTM(0).mstrTEL
                ' Read before the name-master lock flag below, which may pull this date back one
                ' month.
                gintLockDate = .mudtSYSTM(0).mintURILOCK '売上・税変換・印刷のロックDATE取得

            Else
                ' A missing system-master row stops start-up; the name-master reads that follow
                ' are all optional.
                Return "システムマスター情報の取得に失敗しました。強制終了します。"
            End If
        End With

        ' Each name-master lookup rewrites the company, main and sub keys of row 0 and resets its
        ' target global to a default first, so a missing row leaves that default and not a value
        ' from the previous lookup.
        With gobjSName
            .mudtSNAME(0).mintKAISYA = gintIni会社
            .mudtSNAME(0).mintMAIN = 999
            .mudtSNAME(0).mlngSUB = 40
            gintSyohnTenpoLock = 0
            If .fncその他名_get() = True Then
                ' Convert.ToInt32 on a Decimal rounds to the nearest integer, with halves going to
                ' the even number, so 1.5 gives 2 and 2.5 gives 2.
                gintSyohnTenpoLock = Convert.ToInt32(.mudtSNAME(0).mdecVALUE1)
            End If
            ' Copies the store-lock value into the product helper so its own product lookups can
            ' apply it.
            gobjSYOHN.mintSyohnTenpoLock = gintSyohnTenpoLock
            .mudtSNAME(0).mintKAISYA = gintIni会社
            .mudtSNAME(0).mintMAIN = 999
            .mudtSNAME(0).mlngSUB = 42
            gintPrintMode = 0
            If .fncその他名_get() = True Then
                gintPrintMode = Convert.ToInt32(.mudtSNAME(0).mdecVALUE1)
            End If
            .mudtSNAME(0).mintKAISYA = gintIni会社
            .mudtSNAME(0).mintMAIN = 999
            .mudtSNAME(0).mlngSUB = 44
            gintFunc12 = 0
            If .fncその他名_get() = True Then
                gintFunc12 = Convert.ToInt32(.mudtSNAME(0).mdecVALUE1)
            End If
            ' Values 0 and any value outside 1 to 3 both become 1, so 0 or 7 end as the all-cash
            ' caption and code 1, while 2 and 3 keep their own captions.
            Select Case gintFunc12
                Case 0, 1
                    gstrFunc12Nm = "全現金"
                    gintFunc12 = 1
                Case 2
                    gstrFunc12Nm = "ｸﾚｼﾞｯﾄ"
                    gintFunc12 = 2
                Case 3
                    gstrFunc12Nm = "全売掛"
                    gintFunc12 = 3
                Case Else
                    gstrFunc12Nm = "全現金"
                    gintFunc12 = 1
            End Select

            .mudtSNAME(0).mintKAISYA = gintIni会社
            .mudtSNAME(0).mintMAIN = 999
            .mudtSNAME(0).mlngSUB = 63
            gintKYAKU_Lable_CD = 0
            If .fncその他名_get() = True Then
                gintKYAKU_Lable_CD = Convert.ToInt32(.mudtSNAME(0).mdecVALUE1)
            End If

            '2016.11.18 顧客マスタの敬称を読み込む
            .mudtSNAME(0).mintKAISYA = gintIni会社
            .mudtSNAME(0).mintMAIN = 999
            .mudtSNAME(0).mlngSUB = 64
            gint敬称 = 0
            If .fncその他名_get() = True Then
                gint敬称 = Convert.ToInt32(.mudtSNAME(0).mdecVALUE1)
            End If

            '値引率計算時の端数処理 10%85
            .mudtSNAME(0).mintKAISYA = gintIni会社
            .mudtSNAME(0).mintMAIN = 999
            .mudtSNAME(0).mlngSUB = 65
            gint値引端数処理 = 0
            If .fncその他名_get() = True Then
                gint値引端数処理 = Convert.ToInt32(.mudtSNAME(0).mdecVALUE1)
            End If

            '単価取得かかり方,単価取得原価率小数点0表示
            gintRound原価 = 0
            gintRound売価 = 0
            .mudtSNAME(0).mintKAISYA = gintIni会社
            .mudtSNAME(0).mintMAIN = 999
            .mudtSNAME(0).mlngSUB = 304
            If .fncその他名_get() = True Then
                gintRound原価 = Convert.ToInt32(.mudtSNAME(0).mdecVALUE1)
                gintRound売価 = Convert.ToInt32(.mudtSNAME(0).mdecVALUE2)
            End If

            gblnKMF売掛残 = False
            .mudtSNAME(0).mintKAISYA = gintIni会社
            .mudtSNAME(0).mintMAIN = 999
            .mudtSNAME(0).mlngSUB = 253
            ' The flag is True only when VALUE2 equals exactly 1; any other value, or no row,
            ' leaves it False.
            If .fncその他名_get() And (.mudtSNAME(0).mdecVALUE2 = 1) Then
                gblnKMF売掛残 = True
            End If
            gblnKMFSUB = False
            .mudtSNAME(0).mintKAISYA = gintIni会社
            .mudtSNAME(0).mintMAIN = 999
            .mudtSNAME(0).mlngSUB = 254
            If .fncその他名_get() And (.mudtSNAME(0).mdecVALUE2 = 1) Then
                gblnKMFSUB = True
            End If

            ' Both values come from the same row, VALUE1 and VALUE2, and both default to 0.
            gint割引Type = 0
            gintTrackingPro = 0
            '--->150514 2015/05/08 from
            .mudtSNAME(0).mintKAISYA = gintIni会社
            .mudtSNAME(0).mintMAIN = 999
            .mudtSNAME(0).mlngSUB = 267
            '<---150514 to
            If .fncその他名_get() Then
                gint割引Type = Convert.ToInt32(.mudtSNAME(0).mdecVALUE1)
                gintTrackingPro = Convert.ToInt32(.mudtSNAME(0).mdecVALUE2)
            End If
            .mudtSNAME(0).mintKAISYA = gintIni会社
            .mudtSNAME(0).mintMAIN = 999
            .mudtSNAME(0).mlngSUB = 312
            gblnUpdateHedda = False
            ' Any VALUE1 above zero turns the flag on, so 1 and 2 both give True.
            If .fncその他名_get() And 0 < .mudtSNAME(0).mdecVALUE1 Then
                gblnUpdateHedda = True
            End If

            .mudtSNAME(0).mintKAISYA = gintIni会社
            .mudtSNAME(0).mintMAIN = 999
            .mudtSNAME(0).mlngSUB = 48
            ' No reset precedes this lookup, so a missing row keeps the declared 0.
            If .fncその他名_get() Then
                gintJAN_Head = Convert.ToInt32(.mudtSNAME(0).mdecVALUE1)
            End If

            '請求書イメージのパスを取得 2017/04/05
            .mudtSNAME(0).mintKAISYA = gintIni会社
            .mudtSNAME(0).mintMAIN = 999
            .mudtSNAME(0).mlngSUB = 220
            ' The image path comes from the NM2 text column rather than a numeric value, and is
            ' not reset when the row is missing.
            If .fncその他名_get() Then
                gstrBillImagePath = .mudtSNAME(0).mstrNM2
            End If

            ' Defaults to 50 before the lookup; the stored value passes through Convert.ToInt32,
            ' so 45.5 is stored as 46 and loses its fraction.
            gdec原価率初期値 = 50
            .mudtSNAME(0).mintKAISYA = gintIni会社
            .mudtSNAME(0).mintMAIN = 999
            .mudtSNAME(0).mlngSUB = 282
            If .fncその他名_get() Then
                gdec原価率初期値 = Convert.ToInt32(.mudtSNAME(0).mdecVALUE1)
            End If

            gint原価率計算に振替を加味する = 0
            .mudtSNAME(0).mintKAISYA = gintIni会社
            .mudtSNAME(0).mintMAIN = 999
            .mudtSNAME(0).mlngSUB = 381
            If .fncその他名_get() Then
                gint原価率計算に振替を加味する = Convert.ToInt32(.mudtSNAME(0).mdecVALUE1)
            End If

            gint02JAN特殊 = 0
            .mudtSNAME(0).mintKAISYA = gintIni会社
            .mudtSNAME(0).mintMAIN = 999
            .mudtSNAME(0).mlngSUB = 385
            If .fncその他名_get() Then
                gint02JAN特殊 = Convert.ToInt32(.mudtSNAME(0).mdecVALUE1)
            End If

            gintUseTANKA = 0
            .mudtSNAME(0).mintKAISYA = gintIni会社
            .mudtSNAME(0).mintMAIN = 999
            .mudtSNAME(0).mlngSUB = 427
            If .fncその他名_get() Then
                gintUseTANKA = Convert.ToInt32(.mudtSNAME(0).mdecVALUE1)
            End If

            gblnEnableRegNoInput = False
            .mudtSNAME(0).mintKAISYA = gintIni会社
            .mudtSNAME(0).mintMAIN = 999
            .mudtSNAME(0).mlngSUB = 429
            If .fncその他名_get() Then
                ' Only VALUE1 equal to 1 enables registration-number input; 0, 2 or any other
                ' value leaves it disabled.
                If .mudtSNAME(0).mdecVALUE1 = 1 Then
                    gblnEnableRegNoInput = True
                End If
            End If

            gintTantoCheck = 0
            .mudtSNAME(0).mintKAISYA = gintIni会社
            .mudtSNAME(0).mintMAIN = 999
            .mudtSNAME(0).mlngSUB = 433
            If .fncその他名_get() Then
                gintTantoCheck = Convert.ToInt32(.mudtSNAME(0).mdecVALUE1)
            End If

            .mudtSNAME(0).mintKAISYA = gintIni会社
            .mudtSNAME(0).mintMAIN = 999
            .mudtSNAME(0).mlngSUB = 179
            ' Set to False here even though the field is declared True, so a missing row disables
            ' it; Convert.ToBoolean turns any nonzero VALUE2 into True.
            gblnEnableLockDate_DDate = False
            If .fncその他名_get Then
                gblnEnableLockDate_DDate = Convert.ToBoolean(.mudtSNAME(0).mdecVALUE2)
            End If

            .mudtSNAME(0).mintKAISYA = gintIni会社
            ' This lookup uses main key 460 instead of 999, unlike the other lookups in this
            ' block.
            .mudtSNAME(0).mintMAIN = 460
            .mudtSNAME(0).mlngSUB = 51
            gintLockFlg = 0
            If .fncその他名_get Then '仕入ロック
                gintLockFlg = Convert.ToInt32(.mudtSNAME(0).mdecVALUE1)
                ' When the lock flag reads 0, the date is moved back one month: 20240315 becomes
                ' "2024/03/15", then 2024/02/15 after AddMonths(-1), and 20240215 is stored.
                ' AddMonths keeps the result inside the shorter month, so 20240331 becomes
                ' 20240229.
                If gintLockFlg = 0 Then
                    strBuf = gintLockDate.ToString.Insert(4, "/").Insert(7, "/")
                    Dim dt = CDate(strBuf)
                    Dim dt3 = dt.AddMonths(-1)
                    gintLockDate = CInt(dt3.ToString("yyyyMMdd"))
                End If
            End If
            ''devNo:0010 業務チェックRev24.01 change-begin
            ' 30=>999
            .mudtSNAME(0).mintKAISYA = gintIni会社
            .mudtSNAME(0).mintMAIN = 999
            .mudtSNAME(0).mlngSUB = 451
            ' Use is read from VALUE2 of the row, not VALUE1, and is 0 when the row is missing.
            gobjToH0161MT.Use = 0
            If .fncその他名_get() Then
                gobjToH0161MT.Use = Convert.ToInt32(.mudtSNAME(0).mdecVALUE2)
            End If
            ''devNo:0010 業務チェックRev24.01 change-end

            ' 適格請求書発行事業者の登録番号 Rev23.00 2023/08/10
            InvoiceRegistrationNo = String.Empty
            ' Row key 616 and sub 1 with the text in NM2; the number is kept as text.
            .mudtSNAME(0).mintKAISYA = gintIni会社
            .mudtSNAME(0).mintMAIN = 616
            .mudtSNAME(0).mlngSUB = 1
            If .fncその他名_get() Then
                InvoiceRegistrationNo = .mudtSNAME(0).mstrNM2
            End If

            ' All fourteen sort settings are zeroed before the lookups so a missing row gives 0.
            gintDispSort_03 = 0            '01.リードタイム 2014/04/18 追加
            gintDispSort_07 = 0            '01.リードタイム 2014/04/18 追加
            gintDispSort_06 = 0            '01.リードタイム 2014/04/18 追加
            gintDispSort_05 = 0            '01.リードタイム 2014/04/18 追加
            gintDispSort_08 = 0            '01.リードタイム 2014/04/18 追加
            gintDispSort_09 = 0            '01.リードタイム 2014/04/18 追加
            gintDispSort_14 = 0            '01.リードタイム 2014/04/18 追加
            gintDispSort_22 = 0            ' 2021/03/5 Rev19.00
            gintDispSort_23 = 0            ' 2021/04/8 Rev19.00
            gintDispSort_1308 = 0           '02.リードタイム 2014/06/10 追加
            gintDispSort_1306 = 0           '02.リードタイム 2014/06/10 追加
            gintDispSort_1303 = 0           '02.リードタイム 2014/06/10 追加
            gintDispSort_10 = 0
            gintDispSort_04 = 0

            ' Company and main key are set once here; the lookups below change only the sub key,
            ' so they rely on these two keys staying in row 0 between calls.
            .mudtSNAME(0).mintKAISYA = gintIni会社
            .mudtSNAME(0).mintMAIN = 999

            ' Sub keys 101 to 114 map in order to the sort fields named on each line, and that
            ' order does not follow the numeric suffixes, for example sub 102 fills
            ' gintDispSort_07.
            .mudtSNAME(0).mlngSUB = 101
            If .fncその他名_get() Then
                gintDispSort_03 = CInt(.mudtSNAME(0).mdecVALUE1)          '01.リードタイム 2014/04/18 追加
            End If
            .mudtSNAME(0).mlngSUB = 102
            If .fncその他名_get() Then
                gintDispSort_07 = CInt(.mudtSNAME(0).mdecVALUE1)          '01.リードタイム 2014/04/18 追加
            End If
            .mudtSNAME(0).mlngSUB = 103
            If .fncその他名_get() Then
                gintDispSort_06 = CInt(.mudtSNAME(0).mdecVALUE1)          '01.リードタイム 2014/04/18 追加
            End If
            .mudtSNAME(0).mlngSUB = 104
            If .fncその他名_get() Then
                gintDispSort_05 = CInt(.mudtSNAME(0).mdecVALUE1)          '01.リードタイム 2014/04/18 追加
            End If
            .mudtSNAME(0).mlngSUB = 105
            If .fncその他名_get() Then
                gintDispSort_08 = CInt(.mudtSNAME(0).mdecVALUE1)          '01.リードタイム 2014/04/18 追加
            End If
            .mudtSNAME(0).mlngSUB = 106
            If .fncその他名_get() Then
                gintDispSort_09 = CInt(.mudtSNAME(0).mdecVALUE1)          '01.リードタイム 2014/04/18 追加
            End If
            .mudtSNAME(0).mlngSUB = 107
            If .fncその他名_get() Then
                gintDispSort_14 = CInt(.mudtSNAME(0).mdecVALUE1)          '01.リードタイム 2014/04/18 追加
            End If
            .mudtSNAME(0).mlngSUB = 108
            If .fncその他名_get() Then
                gintDispSort_22 = CInt(.mudtSNAME(0).mdecVALUE1)          ' 2021/03/5 Rev19.00
            End If
            .mudtSNAME(0).mlngSUB = 109
            If .fncその他名_get() Then
                gintDispSort_23 = CInt(.mudtSNAME(0).mdecVALUE1)          ' 2021/04/8 Rev19.00
            End If
            '02.リードタイム 2014/06/10 追加 start
            .mudtSNAME(0).mlngSUB = 110
            If .fncその他名_get() Then
                gintDispSort_1308 = CInt(.mudtSNAME(0).mdecVALUE1)
            End If
            .mudtSNAME(0).mlngSUB = 111
            If .fncその他名_get() Then
                gintDispSort_1306 = CInt(.mudtSNAME(0).mdecVALUE1)
            End If
            .mudtSNAME(0).mlngSUB = 112
            If .fncその他名_get() Then
                gintDispSort_1303 = CInt(.mudtSNAME(0).mdecVALUE1)
            End If
            .mudtSNAME(0).mlngSUB = 113
            If .fncその他名_get() Then
                gintDispSort_10 = CInt(.mudtSNAME(0).mdecVALUE1)
            End If
            .mudtSNAME(0).mlngSUB = 114
            If .fncその他名_get() Then
                gintDispSort_04 = CInt(.mudtSNAME(0).mdecVALUE1)
            End If
        End With

        With gFrmMs_Get
            If CInt(Replace(.ProductVersion, ".", "")) >= 2000 Then
                .intDispSort_03 = gintDispSort_03          '01.リードタイム 2014/04/18 追加
                .intDispSort_07 = gintDispSort_07            '01.リードタイム 2014/04/18 追加
                .intDispSort_06 = gintDispSort_06            '01.リードタイム 2014/04/18 追加
                .intDispSort_05 = gintDispSort_05            '01.リードタイム 2014/04/18 追加
                .intDispSort_08 = gintDispSort_08            '01.リードタイム 2014/04/18 追加
                .intDispSort_09 = gintDispSort_09            '01.リードタイム 2014/04/18 追加
                .intDispSort_14 = gintDispSort_14            '01.リードタイム 2014/04/18 追加
                .intDispSort_22 = gintDispSort_22
                .intDispSort_23 = gintDispSort_23
                .intDispSort_1308 = gintDispSort_1308
                .intDispSort_1306 = gintDispSort_1306
                .intDispSort_1303 = gintDispSort_1303
                .intDispSort_10 = gintDispSort_10
                .intDispSort_04 = gintDispSort_04
            End If
        End With


        ' An empty string tells the caller that start-up succeeded; any other return value is the
        ' message to show.
        Return ""
    End Function

    '-------------------------------------------------------------------------------
    '   売上合計伝票データの追加(行数分)
    '   IN :伝票区分,T_取引行
    '-------------------------------------------------------------------------------
    Public Sub subAdd売上合計(ByVal intDKUBN As Integer, ByVal udt取引行 As T_取引行)
        Dim i As Integer

        ' The current length becomes the new index, so an array with indices 0 to 2 grows to 0 to
        ' 3 and the new row goes at 3, with intGYO also 3.
        i = gudtGoukei.Length
        ' ReDim Preserve keeps the existing rows; calling this when gudtGoukei is Nothing fails at
        ' the Length read above.
        ReDim Preserve gudtGoukei(i)
        With gudtGoukei(i)
            .intGYO = i
            ' Staff, customer type and time come from element 1, so every appended row repeats the
            ' header values of the first total row, and element 1 must already be filled.
            .lngTANTO = gudtGoukei(1).lngTANTO
            .intKYKSO = gudtGoukei(1).intKYKSO
            .intUTIME = gudtGoukei(1).intUTIME
            .intDKUBN = intDKUBN
            ' Only DATA1, DATA3 and DATA4 carry payment values; the remaining numeric fields are
            ' zeroed and the memos get a single space rather than an empty string.
            .DecDATA1 = udt取引行.dec取引金額
            .DecDATA2 = 0                            '店計売上×原価掛率
            .DecDATA3 = udt取引行.intCredit区分          'credit区分
            .DecDATA4 = udt取引行.intCredit回数          'credit回数
            .DecDATA5 = 0
            .DecDATA6 = 0
            .DecDATA7 = 0
            .DecDATA8 = 0
            .DecDATA9 = 0
            .DecDATA10 = 0
            .DecDATA11 = 0
            .DecDATA12 = 0
            .DecDATA13 = 0
            .strMEMO1 = " "
            .strMEMO2 = " "
        End With
    End Sub

    '-------------------------------------------------------------------------------
    '   セットマスター・バラ商品の整合チェック
    '-------------------------------------------------------------------------------
    Public Function fncCheck_Bara(ByVal intTenpo As Integer, ByVal lngJAN As Long) As String
        ' Checks that the given loose-item code appears in the set master for the store and that
        ' every code listed there exists in the product master; it returns an empty string on
        ' success and a message on the first failure.
        Dim i As Integer, intSetCnt As Integer

        i = 0

        With gobjSETMF
            .mintKaisya = gintIni会社
            .mintTenpo = intTenpo
            .mlngCd = lngJAN   'バラJAN
            ' With the store-lock value at 1 the set master is searched under store 0, while the
            ' product check below still passes the given store.
            If gintSyohnTenpoLock = 1 Then .mintTenpo = 0
        End With
        ' fncGetAll returns the number of matching rows, which are read from index 1 upward in the
        ' loop.
        intSetCnt = gobjSETMF.fncGetAll
        If intSetCnt <= 0 Then
            Return "セットマスターにバラ商品の登録がありません。"
        End If

        For i = 1 To intSetCnt
            With gobjSYOHN
                .mintKaisya = gintIni会社
                .mintTenpo = intTenpo
                .mlngCd = gobjSETMF.mudtSETMF(i).mlngJAN  'セット内容JAN
            End With
            ' The loop stops at the first code missing from the product master, so later codes are
            ' not checked.
            If gobjSYOHN.fncSyohn_Check() = False Then
                Return "商品マスターに該当バラ商品の登録がありません。"
            End If
        Next

        Return ""
    End Function

    '20130724 ADD START
    '返品の元伝票日付を取得
    Public Function Get返品元伝票日付(ByVal ddate As Integer, ByVal denp As Integer) As Integer
        ' Returns DATA1 of the first matching total row for the given date and slip number, or 0
        ' when there is no match or the query throws.
        Dim intRTN As Integer = 0
        Dim strSQL As String
        ' Selects live rows only (DELDATE 0), limited to KUBN 2 or 12 and DKUBN 83, for the
        ' configured company.
        strSQL = "select DATA1 from URTZT where KAISYA = :KAISYA"
        strSQL = strSQL & " and S_DATE = :S_DATE"
        strSQL = strSQL & " and DENP = :DENP"
        strSQL = strSQL & " and (KUBN = 2 or KUBN = 12)"
        strSQL = strSQL & " and DELDATE = 0 "
        strSQL = strSQL & " and DKUBN = 83 "


        Try
            Using cmd As OracleCommand = gobjCommDB.mcnnMate.CreateCommand()
                cmd.CommandType = CommandType.Text
                cmd.CommandText = strSQL
                ' BindByName makes Oracle match the named placeholders, rather than binding
                ' parameters by position.
                cmd.BindByName = True
                cmd.Parameters.Add("KAISYA", OracleDbType.Int32).Value = gintIni会社
                cmd.Parameters.Add("S_DATE", OracleDbType.Int32).Value = ddate
                cmd.Parameters.Add("DENP", OracleDbType.Int32).Value = denp
                Using odr As OracleDataReader = cmd.ExecuteReader()
                    ' Only the first row is read; if several rows match, which one comes first
                    ' depends on the database, since the query has no ORDER BY.
                    If odr.Read Then
                        ' CInt throws on a null DATA1; the Catch below then leaves the result at
                        ' 0.
                        intRTN = CInt(odr(0))
                    End If
                End Using
            End Using
        Catch ex As Exception

        End Try

        Return intRTN
    End Function

    ''' <summary>
    ''' Filled from the system master in fncInitDB, with the phone number kept exactly as stored.
    ''' </summary>
    Public SysNm As String = String.Empty
    Public SysTel As String = String.Empty
    ''' <summary>
    ''' Declared as 50; fncInitDB resets it to 50 and then overwrites it from name-master sub 282
    ''' when that row exists.
    ''' </summary>
    Public gdec原価率初期値 As Decimal = 50 '原価率初期値(%)Mod2014.02.19
    Public gint原価率計算に振替を加味する As Integer = 0 '2015/12/25
    Public gint02JAN特殊 As Integer = 0 '2018/07/20
    Public gintTantoCheck As Integer = 0 ' Add 2019/09/21 レジマスター「■搬入/返品の担当者チェック」
    ''' <summary>
    ''' Declared True, but fncInitDB sets it to False before its lookup, so after start-up it is
    ''' True only when the row's VALUE2 is nonzero.
    ''' </summary>
    Public gblnEnableLockDate_DDate As Boolean = True
    ''' <summary>
    ''' Lock flag from the main-460 name-master row; a value of 0 makes fncInitDB pull gintLockDate
    ''' back one month.
    ''' </summary>
    Public gintLockFlg As Integer = 0 '2018/10/12 #3903
    ''' <summary>
    ''' Sort settings read from name-master subs 101 to 114 and copied to gFrmMs_Get only when that
    ''' form reports version 2000 or above.
    ''' </summary>
    Public gintDispSort_03 As Integer = 0            '01.リードタイム 2014/04/18 追加
    Public gintDispSort_07 As Integer = 0            '01.リードタイム 2014/04/18 追加
    Public gintDispSort_06 As Integer = 0            '01.リードタイム 2014/04/18 追加
    Public gintDispSort_05 As Integer = 0            '01.リードタイム 2014/04/18 追加
    Public gintDispSort_08 As Integer = 0            '01.リードタイム 2014/04/18 追加
    Public gintDispSort_09 As Integer = 0            '01.リードタイム 2014/04/18 追加
    Public gintDispSort_14 As Integer = 0            '01.リードタイム 2014/04/18 追加
    Public gintDispSort_22 As Integer = 0           ' 2021/03/5 Rev19.00
    Public gintDispSort_23 As Integer = 0           ' 2021/04/8 Rev19.00
    Public gintDispSort_1308 As Integer = 0           '02.リードタイム 2014/06/10 追加
    Public gintDispSort_1306 As Integer = 0           '02.リードタイム 2014/06/10 追加
    Public gintDispSort_1303 As Integer = 0           '02.リードタイム 2014/06/10 追加

    Public gintDispSort_10 As Integer = 0
    Public gintDispSort_04 As Integer = 0

End Module
