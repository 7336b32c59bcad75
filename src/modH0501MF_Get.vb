''' <summary>
''' Builds the shared code-and-name DataTables that back the program's combo boxes, and looks up a
''' name by code in any of them. Each loader makes its table once, keyed on a code column with a
''' name column "NM", then has a data object fill it for the company in gintIni会社. Some loaders then
''' sort it by name and hand it to mobjDENP_Get. If a ComboBox is passed, the loader binds it to
''' show "NM". Because the tables are module-wide, later loads refill the same table rather than a
''' new one, except when sorting swaps in a new one.
''' </summary>
Module modH0501MF_Get

    ''' <summary>
    ''' Returned by fncGetNM_MyTable when a table exists but holds no row for the code, so callers
    ''' can tell an unknown code from a missing table, which returns an empty string.
    ''' </summary>
    Public Const C_NM_NG As String = "未登録"

    '店舗マスタコンボボックス用ビュー
    Public gdtbTENPO As DataTable
    '仕入先マスタコンボボックス用ビュー
    Public gdtbSIIRE As DataTable
    '担当者テーブル
    Public gdtbTANTO As DataTable
    '部門テーブル
    Public gdtbBUMON As DataTable

    Public gdtbKMF As DataTable

    '相手先テーブル
    Public gdtbKYAKUSOU As DataTable

    Public gdtbTENDER As DataTable

    Public gdtbCREDIT As DataTable

    Public gdtbKAISUU As DataTable

    Public gdtbTrackingPro As DataTable

    Public gdtbTOKNM As DataTable

    Public gdtbTANI As DataTable

    '店舗マスタコンボボックス用ビュー作成
    Public Sub subMF_Index_Get_Tenpo(Optional ByRef ctrl As ComboBox = Nothing)
        Dim peyKEY(0) As DataColumn

        ' The schema is built only on the first call, since the table is kept in a module field;
        ' later calls reuse it and only refill it.
        If gdtbTENPO Is Nothing Then
            gdtbTENPO = New DataTable
            peyKEY(0) = gdtbTENPO.Columns.Add("CD", GetType(Integer))
            gdtbTENPO.PrimaryKey = peyKEY

            gdtbTENPO.Columns.Add("NM", GetType(String))

        End If

        With gobjTenpo
            .mintKAISYA = gintIni会社

            '一覧読込
            Call .fncSQL_DataTable_Index_Get(gdtbTENPO)
        End With

        ' With the sort flag on, SubCboBox_Sort swaps gdtbTENPO for a new name-sorted table,
        ' because the field is passed ByRef.
        If gintDispSort_03 = 1 Then

            Call SubCboBox_Sort(gdtbTENPO)

        End If

        ' This runs after the sort, so mobjDENP_Get gets the sorted table; doing it first would
        ' leave it pointing at the old table, which the sort has emptied.
        mobjDENP_Get.gdtbTENPO = gdtbTENPO

        'コンボボックスセット
        If Not (ctrl Is Nothing) Then

            With ctrl
                .DataSource = gdtbTENPO         'テーブルを選択する
                .DisplayMember = "NM"
            End With

        End If

    End Sub

    ''' <summary>
    ''' Returns at once, so gdtbSIIRE is never filled here and any ComboBox passed in is left as it
    ''' is.
    ''' </summary>
    Public Sub subMF_Index_Get_Siire(Optional ByRef ctrl As ComboBox = Nothing)
        '仕入先は登録しない
        Exit Sub
    End Sub

    '担当者テーブルコンボボックス用ビュー作成
    Public Sub subMF_Index_Get_Tanto(Optional ByRef ctrl As ComboBox = Nothing)
        Dim peyKEY(0) As DataColumn

        If gdtbTANTO Is Nothing Then
            gdtbTANTO = New DataTable
            peyKEY(0) = gdtbTANTO.Columns.Add("CD", GetType(Long))
            gdtbTANTO.PrimaryKey = peyKEY

            gdtbTANTO.Columns.Add("NM", GetType(String))

            ' The TENPO column exists only when the check flag was 1 on the first call, since
            ' later calls skip this block; the filter below depends on it.
            If gintTantoCheck = 1 Then
                gdtbTANTO.Columns.Add("TENPO", GetType(Long))
            End If

        End If


        With gobjTanto
            .mintKAISYA = gintIni会社
            ' With the check flag on, the table is filled by FncTANTO_DataTable_Get_3 with 0 and
            ' 9999999 as its last two arguments, not by the plain list query.
            If gintTantoCheck = 1 Then
                .FncTANTO_DataTable_Get_3(gdtbTANTO, 0, 9999999)
            Else
                '一覧読込
                Call .fncSQL_DataTable_Index_Get(gdtbTANTO)
            End If
        End With

        If gintDispSort_14 = 1 Then

            Call SubCboBox_Sort(gdtbTANTO)

        End If

        ' As in the other loaders, this comes after the optional sort so the sorted table is the
        ' one shared.
        mobjDENP_Get.gdtbTANTO = gdtbTANTO

        'コンボボックスセット
        If Not (ctrl Is Nothing) Then

            With ctrl
                If gintTantoCheck = 1 Then

                    ' Clone copies only the columns and key, giving an empty table with the same
                    ' schema for the filtered rows.
                    Dim dtb As DataTable = gdtbTANTO.Clone

                    ' The store number is joined straight into the filter text. For example, if
                    ' gintIni店舗 is 3 and two staff rows have TENPO 3, the combo lists just those
                    ' two.
                    Dim drows As DataRow() = gdtbTANTO.Select("TENPO = " & gintIni店舗)

                    ' If no staff row matches the current store, the combo falls back to the whole
                    ' list rather than showing nothing. The filtered copy is bound only to this
                    ' control, and gdtbTANTO keeps every row.
                    If drows.Length <> 0 Then

                        For Each dtr As DataRow In drows
                            dtb.ImportRow(dtr)
                        Next

                        .DataSource = dtb

                    Else
                        .DataSource = gdtbTANTO     'テーブルを選択する

                    End If

                Else
                    .DataSource = gdtbTANTO     'テーブルを選択する
                End If

                .DisplayMember = "NM"

            End With

        End If

    End Sub

    '部門テーブル(BUMON)コンボボックス用ビュー作成
    Public Sub subMF_Index_Get_Bumon(Optional ByRef ctrl As ComboBox = Nothing)
        Dim peyKEY(0) As DataColumn

        If gdtbBUMON Is Nothing Then
            gdtbBUMON = New DataTable
            peyKEY(0) = gdtbBUMON.Columns.Add("CD", GetType(Integer))
            gdtbBUMON.PrimaryKey = peyKEY

            gdtbBUMON.Columns.Add("NM", GetType(String))

        End If

        With gobjBumon
            .mintKaisya = gintIni会社

            '一覧読込
            Call .fncSQL_DataTable_Index_Get(gdtbBUMON)
        End With

        If gintDispSort_05 = 1 Then

            Call SubCboBox_Sort(gdtbBUMON)

        End If

        mobjDENP_Get.gdtbBUMON = gdtbBUMON

        'コンボボックスセット
        If Not (ctrl Is Nothing) Then

            With ctrl
                .DataSource = gdtbBUMON         'テーブルを選択する
                .DisplayMember = "NM"
            End With

        End If

    End Sub

    '勘定科目テーブルコンボボックス用ビュー作成
    Public Sub subMF_Index_Get_Kmf(Optional ByRef ctrl As ComboBox = Nothing)

        Dim peyKEY(0) As DataColumn

        Dim strSQL As String = ""

        ' NVL replaces a null CCD or CD with 0 and a null name with a space, so the Long columns
        ' and the displayed name always get a value.
        strSQL &= " SELECT NVL(CCD, 0) AS CCD, NVL(NM, ' ') AS NM, NVL(CD, 0) AS CD "
        strSQL &= " FROM KMF WHERE KAISYA = " & gintIni会社.ToString
        strSQL &= " ORDER BY CCD "

        ' gdtbKMF refers to the KMF object's own table, so the columns added below are the ones
        ' the query result fills.
        gdtbKMF = gobjKmf.mDBTable

        ' CCD is the primary key here, so fncGetNM_MyTable looks up this table by CCD rather than
        ' by CD.
        peyKEY(0) = gdtbKMF.Columns.Add("CCD", GetType(Long))
        gdtbKMF.PrimaryKey = peyKEY

        gdtbKMF.Columns.Add("NM", GetType(String))
        gdtbKMF.Columns.Add("CD", GetType(Long))

        ' The query selects only rows of the current company, ordered by CCD, so this table keeps
        ' code order and is never sorted by name.
        Call gobjKmf.fncSQL_DataTable_EXEC(strSQL)

        'コンボボックスセット
        If Not (ctrl Is Nothing) Then
            With ctrl
                ' Binding to gobjKmf.mDBTable is the same as binding to gdtbKMF, since both name
                ' one table.
                .DataSource = gobjKmf.mDBTable 'テーブルを選択する
                .DisplayMember = "NM"
            End With
        End If

    End Sub

    '相手先テーブルコンボボックス用ビュー作成
    Public Sub subMF_Index_Get_Kyakusou(Optional ByRef ctrl As ComboBox = Nothing)

        Dim intID As Integer

        '相手先コード
        Dim peyKEY(0) As DataColumn

        ' The system key picks which list of general names fncMainDBTable loads; the next loaders
        ' differ only in this key and their target table.
        intID = clsSYSTM.enmSystemKey.相手先

        If gdtbKYAKUSOU Is Nothing Then
            gdtbKYAKUSOU = New DataTable
            peyKEY(0) = gdtbKYAKUSOU.Columns.Add("CD", GetType(Integer))
            gdtbKYAKUSOU.PrimaryKey = peyKEY

            gdtbKYAKUSOU.Columns.Add("NM", GetType(String))

        End If

        With gobjSName
            .mintKAISYA = gintIni会社

            ' Unlike the store, staff and department loaders, the name-list loaders neither sort
            ' nor pass their table to mobjDENP_Get.
            Call .fncMainDBTable(gdtbKYAKUSOU, intID, 1, 0)
        End With

        'コンボボックスセット
        If Not (ctrl Is Nothing) Then

            With ctrl
                .DataSource = gdtbKYAKUSOU         'テーブルを選択する
                .DisplayMember = "NM"
            End With

        End If

    End Sub

    Public Sub subMF_Index_Get_Tender(Optional ByRef ctrl As ComboBox = Nothing)

        Dim intID As Integer

        Dim peyKEY(0) As DataColumn

        ' Same flow as the other name lists, with the Tender key.
        intID = clsSYSTM.enmSystemKey.Tender

        If gdtbTENDER Is Nothing Then
            gdtbTENDER = New DataTable
            peyKEY(0) = gdtbTENDER.Columns.Add("CD", GetType(Integer))
            gdtbTENDER.PrimaryKey = peyKEY

            gdtbTENDER.Columns.Add("NM", GetType(String))

        End If

        With gobjSName
            .mintKAISYA = gintIni会社

            Call .fncMainDBTable(gdtbTENDER, intID, 1, 0)
        End With

        'コンボボックスセット
        If Not (ctrl Is Nothing) Then

            With ctrl
                .DataSource = gdtbTENDER        'テーブルを選択する
                .DisplayMember = "NM"
            End With

        End If

    End Sub

    '支払方法テーブルコンボボックス用ビュー作成
    Public Sub subMF_Index_Get_Credit(Optional ByRef ctrl As ComboBox = Nothing)

        Dim intID As Integer

        Dim peyKEY(0) As DataColumn

        ' Same flow again, keyed on the payment type.
        intID = clsSYSTM.enmSystemKey.支払区分

        If gdtbCREDIT Is Nothing Then
            gdtbCREDIT = New DataTable
            peyKEY(0) = gdtbCREDIT.Columns.Add("CD", GetType(Integer))
            gdtbCREDIT.PrimaryKey = peyKEY

            gdtbCREDIT.Columns.Add("NM", GetType(String))

        End If

        With gobjSName
            .mintKAISYA = gintIni会社

            Call .fncMainDBTable(gdtbCREDIT, intID, 1, 0)
        End With

        'コンボボックスセット
        If Not (ctrl Is Nothing) Then

            With ctrl
                .DataSource = gdtbCREDIT        'テーブルを選択する
                .DisplayMember = "NM"
            End With

        End If

    End Sub

    Public Sub subMF_Index_Get_支払回数(Optional ByRef ctrl As ComboBox = Nothing)

        Dim intID As Integer

        Dim peyKEY(0) As DataColumn

        ' Same flow, keyed on the number of payments.
        intID = clsSYSTM.enmSystemKey.支払回数

        If gdtbKAISUU Is Nothing Then
            gdtbKAISUU = New DataTable
            peyKEY(0) = gdtbKAISUU.Columns.Add("CD", GetType(Integer))
            gdtbKAISUU.PrimaryKey = peyKEY

            gdtbKAISUU.Columns.Add("NM", GetType(String))

        End If

        With gobjSName
            .mintKAISYA = gintIni会社

            Call .fncMainDBTable(gdtbKAISUU, intID, 1, 0)
        End With

        'コンボボックスセット
        If Not (ctrl Is Nothing) Then
            With ctrl
                .DataSource = gdtbKAISUU        'テーブルを選択する
                .DisplayMember = "NM"
            End With
        End If

    End Sub

    Public Sub subMF_Index_Get_TrackingPro(Optional ByRef ctrl As ComboBox = Nothing)

        Dim intID As Integer

        Dim peyKEY(0) As DataColumn

        ' Same flow, keyed on the carrier.
        intID = clsSYSTM.enmSystemKey.運送会社

        If gdtbTrackingPro Is Nothing Then
            gdtbTrackingPro = New DataTable
            peyKEY(0) = gdtbTrackingPro.Columns.Add("CD", GetType(Integer))
            gdtbTrackingPro.PrimaryKey = peyKEY

            gdtbTrackingPro.Columns.Add("NM", GetType(String))

        End If

        With gobjSName
            .mintKAISYA = gintIni会社

            Call .fncMainDBTable(gdtbTrackingPro, intID, 1, 0)
        End With

        'コンボボックスセット
        If Not (ctrl Is Nothing) Then

            With ctrl
                .DataSource = gdtbTrackingPro   'テーブルを選択する
                .DisplayMember = "NM"
            End With

        End If

    End Sub

    '単位
    Public Sub subMF_Index_Get_TANI(Optional ByRef ctrl As ComboBox = Nothing)

        Dim intID As Integer

        Dim peyKEY(0) As DataColumn

        ' Same flow, keyed on the unit.
        intID = clsSYSTM.enmSystemKey.単位

        If gdtbTANI Is Nothing Then
            gdtbTANI = New DataTable
            peyKEY(0) = gdtbTANI.Columns.Add("CD", GetType(Integer))
            gdtbTANI.PrimaryKey = peyKEY

            gdtbTANI.Columns.Add("NM", GetType(String))

        End If

        With gobjSName
            .mintKAISYA = gintIni会社

            ' The table is filled with CD and NM so it can be shown in a combo and searched with
            ' fncGetNM_MyTable.
            Call .fncMainDBTable(gdtbTANI, intID, 1, 0)
        End With

        'コンボボックスセット
        If Not (ctrl Is Nothing) Then

            With ctrl
                .DataSource = gdtbTANI          'テーブルを選択する
                .DisplayMember = "NM"
            End With

        End If

    End Sub

    'コードから名称を取得テーブル指定
    Public Function fncGetNM_MyTable(ByVal dtb As DataTable,
                                     ByVal objCD As Object) As String
        Dim peyKEY(0) As Object
        Dim dr As DataRow
        Dim strNM As String

        ' The default is set first so a missed lookup returns C_NM_NG with no extra branch.
        strNM = C_NM_NG

        ' A table not yet loaded gives an empty string, not C_NM_NG.
        If dtb Is Nothing Then Return ""

        peyKEY(0) = objCD

        ' Rows.Find searches by the table's primary key, so it works only on a keyed table, such
        ' as the ones built in this module.
        dr = dtb.Rows.Find(peyKEY)

        If dr IsNot Nothing Then
            strNM = dr("NM").ToString
        End If

        Return strNM

    End Function
    ''' <summary>
    ''' コンボボックス　名称で並べ替え
    ''' </summary>
    ''' <param name="dtbtable"></param>
    ''' <remarks></remarks>
    Private Sub SubCboBox_Sort(ByRef dtbtable As DataTable)

        Dim strORDER As String

        ' A sort text with no direction sorts by name in ascending order.
        strORDER = " NM "

        ' The default view applies the sort without moving the table's rows; reading the view
        ' gives the rows in name order.
        Dim tmp As DataView = dtbtable.DefaultView '現在の情報
        Dim newData As DataTable = dtbtable.Clone  '新規インスタンス

        tmp.Sort = strORDER                        '並べ替え設定

        ' Rows are copied into the clone in view order, so the new table stores them already
        ' sorted by name.
        For Each rowView As DataRowView In tmp
            newData.ImportRow(rowView.Row)         '行のデータをそのままコピーします
        Next

        ' The old table is emptied, so anything still holding it, such as a combo bound to it
        ' earlier, sees no rows.
        dtbtable.Clear()
        ' Because the argument is ByRef, the caller's variable, here a module field, now points to
        ' the sorted copy.
        dtbtable = newData
    End Sub

End Module
