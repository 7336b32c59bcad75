' Keeps each detail line of a sales slip in step between the in-memory detail array gudtMeisai and
' the grid mrsMeisai. Choosing a product fills a row's prices, discount rate and tax data. Edits
' to quantity, base price or selling price recompute the dependent unit prices and totals, and
' loading fills the grid and header from data already read. Grid row n maps to index n+1 of
' gudtMeisai, gudtMeisaiMemo and gdec割引率Old. Tax info cached in gudtMeisaiMemo by subDisp_MrsGrid
' is read back by subSet_MeisaiArray, and gint端数処理, set during header load, drives every tax
' conversion here.
Option Strict On
Option Explicit On

Imports clsSYOHN.mclsSYOHN
Imports clsTAXMF.mclsTAXMF

Partial Public Class frmH0501MT
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' 明細配列の更新
    ''' </summary>
    ''' <param name="intMRow">更新箇所</param>
    ''' <param name="udtSYOHN">取得する商品情報</param>
    ''' <remarks></remarks>
    Private Sub subSet_MeisaiArray(ByVal intMRow As Integer, ByVal udtSYOHN As clsSYOHN.mclsSYOHN.Data)

        '------------------ 計上フラグ: 1（単価計上） ------------------------
        Dim decNEBK As Decimal              '値引額
        Dim decKOSU As Decimal              '個数
        Dim decWARIBIKI As Decimal          '割引率
        Dim decSKEI As Decimal
        Dim decUKINS As Decimal

        ' The discount rate typed in the grid wins; the customer rate below is only used when the
        ' grid cell is still 0.
        decWARIBIKI = CDec(mrsMeisai(intMRow, "WARIBIKI").Value)    '割引率を取得
        decKOSU = CDec(mrsMeisai(intMRow, "KOSU").Value)
        ' Both operands of And are always evaluated, which is harmless here since both are plain
        ' reads.
        If lbl顧客値引率.Visible = True And decWARIBIKI = 0 Then
            decWARIBIKI = fncCheck_CInt(lbl顧客値引率.Text)
            ' When gint割引Type is 1 the customer rate is capped at the product's own maximum rate;
            ' for example, a customer rate of 20 and mintNBRitu of 10 give 10.
            If decWARIBIKI > udtSYOHN.mintNBRitu And gint割引Type = 1 Then
                decWARIBIKI = udtSYOHN.mintNBRitu
            End If
            ' The rate actually applied is written back to the grid so that the cell shows it.
            mrsMeisai(intMRow, "WARIBIKI").Value = decWARIBIKI
        End If

        ' A quantity of 0 is treated as 1 so that a newly chosen product gets non-zero totals.
        If decKOSU = 0 Then
            decKOSU = 1
        End If

        ' These tax entries were cached for this row by subDisp_MrsGrid; TaxInfo1 is already
        ' swapped there when the row's tax-switch flag is 1.
        Dim udtTaxInfo1 As clsTAXMF.TaxInfo = gudtMeisaiMemo(intMRow + 1).TaxInfo1
        Dim udtTaxInfoD As clsTAXMF.TaxInfo = gudtMeisaiMemo(intMRow + 1).TaxInfoD

        ' 売価（外税・内税両方の金額を求める）
        If udtSYOHN.mintURITAX = 0 Then     '売上が外税の場合には内税計算
            ' For URITAX 0 the discount is taken from the tax-excluded price and floored. For
            ' example, a price of 1234 at 10% gives Int(123.4) = 123, so the discounted price is
            ' 1111. In this branch decUKINS holds the discounted tax-excluded price and decNEBK
            ' holds its tax-included form.
            decSKEI = Int(((udtSYOHN.mdecUKIN * decWARIBIKI) / 100))
            decUKINS = udtSYOHN.mdecUKIN - decSKEI
            ' With no discount, the product's stored tax-included price is reused instead of
            ' recomputing it, which avoids any rounding drift.
            If decSKEI = 0 Then
                decNEBK = udtSYOHN.mdecUKINS
            Else
                Dim obj As New cls共通.mclsTAX
                decNEBK = obj.GetPriceWithTax(decUKINS, udtTaxInfo1.RITU, 0, gint端数処理)
            End If
        Else
            ' For the other tax kinds the discount is taken from the tax-included price. decNEBK
            ' is the discounted tax-included price, and decUKINS receives its tax-excluded form.
            decSKEI = Int(((udtSYOHN.mdecUKINS * decWARIBIKI) / 100))
            decNEBK = udtSYOHN.mdecUKINS - decSKEI
            If decSKEI = 0 Then
                decUKINS = udtSYOHN.mdecUKIN
            ElseIf udtSYOHN.mintURITAX = 2 Then
                decUKINS = decNEBK
            Else
                Dim obj As New cls共通.mclsTAX
                decUKINS = obj.GetPriceWithoutTax(decNEBK, udtTaxInfo1.RITU, 0, gint端数処理)
            End If
        End If

        ' Both the variables decUKINS and decNEBK computed above become the selling unit prices
        ' (.decURKIN and .decURKINS), not the base prices.
        With gudtMeisai(intMRow + 1)

            .intLine = intMRow + 1
            .intMKUBN = udtSYOHN.mintSETKUB         ' 1:ﾊﾞﾗ 2:ｾｯﾄ 3:ｾｯﾄ内（自動生成）
            .intBGYO = 0
            .lngTANTO = CLng(txtTanto.Text)
            .intSIIRE = udtSYOHN.mintSIIRE
            .intMAKER = udtSYOHN.mintMAKER
            .intBUMON = udtSYOHN.mintBUMON
            ' These counters and flags are only initialised while .intGYO is 0, so values already
            ' present on the line are kept.
            If .intGYO = 0 Then
                .intKYKSU = 1
                .intMIX = 0
                .intTOKUBAI = 0
                .intNKUBN = 0
                .intKYKSO1 = 0
                .intZKOSIN = 0
            End If
            .lngJAN = udtSYOHN.mlngCD
            .intITAK = udtSYOHN.mintITAK
            .intTAXKUBN = udtSYOHN.mintURITAX
            .decKOSU = decKOSU
            .decDKIN = udtSYOHN.mdecDKIN
            .decDKINS = udtSYOHN.mdecDKINS
            .decUKIN = udtSYOHN.mdecUKIN
            .decUKINS = udtSYOHN.mdecUKINS
            .decURKIN = decUKINS
            .decURKINS = decNEBK

            ' Cost totals are rounded with gintRound原価 and base-price totals with gintRound売価. The
            ' selling totals below are not rounded, and each discount is simply base total minus
            ' selling total.
            .decDKEI = fncRound(.decDKIN * .decKOSU, 0, gintRound原価)
            .decDKEIS = fncRound(.decDKINS * .decKOSU, 0, gintRound原価)
            .decUKEI = fncRound(.decUKIN * .decKOSU, 0, gintRound売価)
            .decUKEIS = fncRound(.decUKINS * .decKOSU, 0, gintRound売価)

            .decURKEN = .decURKIN * .decKOSU
            .decURKES = .decURKINS * .decKOSU
            .decNEBK = .decUKEI - .decURKEN
            .decNEBKS = .decUKEIS - .decURKES
            ' The apportioned amounts are cleared only for a new slip, so values read from an
            ' existing slip survive this refresh.
            If genmMode = 処理Mode.新規 Then
                .decSKEIANBN = 0
                .decMIXANBN = 0
                .decTAXANBN = 0
            End If
            .intKYKSO = fncCheck_CInt(txt客層.Text)
            .intKIKAKCD1 = udtSYOHN.mintKIKAKCD1
            .intKIKAKCD2 = udtSYOHN.mintKIKAKCD2
            .intKIKAKCD3 = udtSYOHN.mintKIKAKCD3
            .intKIKAKCD4 = udtSYOHN.mintKIKAKCD4
            .intKIKAKCD5 = udtSYOHN.mintKIKAKCD5
            .intKIKAKCD6 = udtSYOHN.mintKIKAKCD6
            .intCLASS = udtSYOHN.mintCLASS
            .intHINKUBN2 = udtSYOHN.mintHINKUBN2
            .intTAXNO = udtTaxInfo1.CD
            .intTAXNO_D = udtTaxInfoD.CD
            ' Kind-2 lines carry a 0 tax rate even though their tax numbers are still recorded.
            If .intTAXKUBN = 2 Then
                .decTAXRATE = 0
                .decTAXRATE_D = 0
            Else
                .decTAXRATE = udtTaxInfo1.RITU
                .decTAXRATE_D = udtTaxInfoD.RITU
            End If
            .intTAXSWITCHFLAG = 0
        End With

        '--------------------------------------------------------------------------

    End Sub

    ''' <summary>
    ''' 個数を変更
    ''' </summary>
    ''' <param name="intMRow">更新箇所</param>
    ''' <param name="decKOSU">更新後の個数</param>
    ''' <remarks></remarks>
    Private Sub subSet_CellKOSU(ByVal intMRow As Integer, ByVal decKOSU As Decimal)

        ' Only the quantity changes; unit prices stay as they are. For example, UKIN 100 and URKIN
        ' 90 with a quantity of 3 give UKEI 300, URKEN 270 and NEBK 30.
        With gudtMeisai(intMRow + 1)
            .decKOSU = decKOSU
            .decDKEI = fncRound(.decDKIN * .decKOSU, 0, gintRound原価)
            .decDKEIS = fncRound(.decDKINS * .decKOSU, 0, gintRound原価)
            .decUKEI = fncRound(.decUKIN * .decKOSU, 0, gintRound売価)
            .decUKEIS = fncRound(.decUKINS * .decKOSU, 0, gintRound売価)
            .decURKEN = .decURKIN * .decKOSU
            .decURKES = .decURKINS * .decKOSU
            .decNEBK = .decUKEI - .decURKEN
            .decNEBKS = .decUKEIS - .decURKES
        End With

    End Sub

    ''' <summary>
    ''' Mrs 売上NB計セルの値をセット
    ''' </summary>
    ''' <param name="intMRow">更新箇所</param>
    ''' <param name="decUKIN_N">更新する値</param>
    ''' <remarks></remarks>
    Private Function fncCell_HKIN(ByVal intMRow As Integer, ByVal decUKIN_N As Decimal) As Boolean

        '------------------------------------------------------------------------------------------------
        ' 関数名 fncCell_HKIN = 値が変わった場合、"True"を返す
        '------------------------------------------------------------------------------------------------

        Dim row As Integer = intMRow + 1

        ' The result stays False unless a case below finds a new value, including the invalid
        ' tax-kind case that only shows a message.
        fncCell_HKIN = False

        '売価金額入力
        With gudtMeisai(row)

            ' The entered value is read as tax-excluded for kind 0 and tax-included for kind 1,
            ' and the other form is derived from it with the row's tax rate.
            Select Case .intTAXKUBN
                Case 0  '外税
                    If .decUKIN <> decUKIN_N Then
                        fncCell_HKIN = True
                        .decUKIN = decUKIN_N
                        Dim obj As New cls共通.mclsTAX
                        .decUKINS = obj.GetPriceWithTax(.decUKIN, .decTAXRATE, 0, gint端数処理)
                    End If

                Case 1  '内税
                    If .decUKINS <> decUKIN_N Then
                        fncCell_HKIN = True
                        .decUKINS = decUKIN_N
                        Dim obj As New cls共通.mclsTAX
                        .decUKIN = obj.GetPriceWithoutTax(.decUKINS, .decTAXRATE, 0, gint端数処理)
                    End If

                Case 2  '非課税
                    ' Kind 2 reports a change even when the value is the same.
                    fncCell_HKIN = True
                    .decUKIN = decUKIN_N
                    .decUKINS = decUKIN_N

                Case Else
                    '起きえない
                    Dim strMSG As String
                    strMSG = "税区分データが不正です。  TAXKUBN = " & .intTAXKUBN.ToString
                    MessageBox.Show(strMSG, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            End Select
            ' A selling unit price of 0 means none has been set yet, so one is derived from the
            ' new base price. Otherwise the existing selling price and selling totals are kept,
            ' and only the discount changes.
            If .decURKIN = 0 Then
                Dim decURKIN As Decimal, decWARIBIKI As Decimal
                decWARIBIKI = CDec(mrsMeisai(intMRow, "WARIBIKI").Value)
                ' The customer rate applies only when it is shown and the grid rate is 0.
                ' Otherwise the selling price simply equals the base price. For example, an entry
                ' of 1000 at 10% gives a discount of 100 and a selling price of 900.
                If lbl顧客値引率.Visible = True And decWARIBIKI = 0 Then
                    decWARIBIKI = fncCheck_CInt(lbl顧客値引率.Text)
                    mrsMeisai(intMRow, "WARIBIKI").Value = decWARIBIKI
                    decURKIN = Int(decUKIN_N * decWARIBIKI / 100)
                    ' The discount is taken from the entered value, so it is a tax-excluded amount
                    ' for kind 0 and a tax-included amount for kind 1.
                    If .intTAXKUBN = 0 Then
                        .decURKIN = decUKIN_N - decURKIN
                        Dim obj As New cls共通.mclsTAX
                        .decURKINS = obj.GetPriceWithTax(.decURKIN, .decTAXRATE, 0, gint端数処理)
                    ElseIf .intTAXKUBN = 2 Then
                        .decURKIN = decUKIN_N - decURKIN
                        .decURKINS = .decURKIN
                    Else
                        .decURKINS = decUKIN_N - decURKIN
                        Dim obj As New cls共通.mclsTAX
                        .decURKIN = obj.GetPriceWithoutTax(.decURKINS, .decTAXRATE, 0, gint端数処理)
                    End If
                Else
                    .decURKIN = .decUKIN
                    .decURKINS = .decUKINS
                End If
                .decURKEN = .decURKIN * .decKOSU
                .decURKES = .decURKINS * .decKOSU
            End If

            ' Base totals are always recomputed from the possibly new unit prices, and the
            ' discounts are recomputed against whatever selling totals now stand.
            .decUKEI = fncRound(.decUKIN * .decKOSU, 0, gintRound売価)
            .decUKEIS = fncRound(.decUKINS * .decKOSU, 0, gintRound売価)
            .decNEBK = .decUKEI - .decURKEN
            .decNEBKS = .decUKEIS - .decURKES

        End With
    End Function

    ''' <summary>
    ''' Mrs 売上売単価セルの値をセット
    ''' </summary>
    ''' <param name="intMRow">更新箇所</param>
    ''' <param name="decURKIN_N">更新する値</param>
    ''' <remarks></remarks>
    Private Function fncCell_URKIN(ByVal intMRow As Integer, ByVal decURKIN_N As Decimal) As Boolean

        '------------------------------------------------------------------------------------------------
        ' 関数名 fncCell_URKIN = 値が変わった場合、"True"を返す
        '------------------------------------------------------------------------------------------------

        Dim row As Integer = intMRow + 1

        ' False means the entered selling price matched the stored one, or that the tax kind was
        ' invalid.
        fncCell_URKIN = False

        '売単価 入力
        With gudtMeisai(row)

            Select Case .intTAXKUBN
                Case 0  '外税
                    If .decURKIN <> decURKIN_N Then
                        fncCell_URKIN = True
                        .decURKIN = decURKIN_N

                        '値引は外税で計算する
                        If .decURKIN = .decUKIN Then
                            .decURKINS = .decUKINS
                        Else
                            Dim obj As New cls共通.mclsTAX
                            Dim decWK As Decimal
                            ' Tax is applied to the discount rather than to the new price. For
                            ' example, with UKIN 1000, UKINS 1100 and an entry of 900, if
                            ' GetPriceWithTax turns the difference of 100 into 110, then URKINS
                            ' becomes 990.
                            decWK = obj.GetPriceWithTax(.decUKIN - .decURKIN, .decTAXRATE, 0, gint端数処理)
                            .decURKINS = .decUKINS - decWK
                        End If
                    End If

                Case 1  '内税
                    If .decURKINS <> decURKIN_N Then
                        fncCell_URKIN = True
                        .decURKINS = decURKIN_N

                        If .decURKINS = .decUKINS Then
                            .decURKIN = .decUKIN
                        Else
                            Dim obj As New cls共通.mclsTAX
                            Dim decWK As Decimal
                            ' This mirrors kind 0: the tax-included discount is converted to a
                            ' tax-excluded amount and taken off the tax-excluded base price.
                            decWK = obj.GetPriceWithoutTax(.decUKINS - .decURKINS, .decTAXRATE, 0, gint端数処理)
                            .decURKIN = .decUKIN - decWK
                        End If
                    End If

                Case 2  '非課税
                    fncCell_URKIN = True
                    .decURKIN = decURKIN_N
                    .decURKINS = decURKIN_N

                Case Else
                    '起きえない
                    Dim strMSG As String
                    strMSG = "税区分データが不正です。  TAXKUBN = " & .intTAXKUBN.ToString
                    MessageBox.Show(strMSG, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            End Select

            ' Base totals are not touched here, so they must already be current, for example from
            ' subSet_MeisaiArray or subSet_CellKOSU.
            .decURKEN = .decURKIN * .decKOSU
            .decURKES = .decURKINS * .decKOSU
            .decNEBK = .decUKEI - .decURKEN
            .decNEBKS = .decUKEIS - .decURKES

        End With
    End Function

    ''' <summary>
    ''' Mrsに明細配列を表示
    ''' </summary>
    ''' <param name="intMRow">表示箇所</param>
    ''' <remarks></remarks>
    Private Sub subDisp_MeisaiArray(ByVal intMRow As Integer)

        With gudtMeisai(intMRow + 1)

            ' Kind-1 lines show tax-included amounts; kinds 0 and 2 show tax-excluded ones.
            If .intTAXKUBN = 1 Then     '内税
                mrsMeisai(intMRow, "HKIN").Value = .decUKINS
                mrsMeisai(intMRow, "URKIN").Value = .decURKINS
                mrsMeisai(intMRow, "NEBIKI").Value = .decNEBKS
                mrsMeisai(intMRow, "URKEI").Value = .decURKES
            Else
                mrsMeisai(intMRow, "HKIN").Value = .decUKIN
                mrsMeisai(intMRow, "URKIN").Value = .decURKIN
                mrsMeisai(intMRow, "NEBIKI").Value = .decNEBK
                mrsMeisai(intMRow, "URKEI").Value = .decURKEN
            End If
            mrsMeisai(intMRow, "KOSU").Value = .decKOSU
            mrsMeisai(intMRow, "BUMON").Value = .intBUMON
            ' The rate now in the grid is remembered per line, so that later code can compare
            ' against it.
            gdec割引率Old(intMRow + 1) = CDec(mrsMeisai(intMRow, "WARIBIKI").Value) '(Asign変数)

        End With

    End Sub

    ''' <summary>
    ''' Mrsに取得済み明細を画面セット
    ''' </summary>
    ''' <param name="udtkey">画面キー項目</param>
    ''' <param name="intReadMax">読み込み件数</param>
    ''' <remarks></remarks>
    Private Sub subDisp_MrsGrid(ByVal udtkey As clsURTZ.ClsURTZ.Data_Key, ByVal intReadMax As Integer)
        Dim strBUMON_NM As String = ""
        Dim intDDATE As Integer
        Dim i As Integer
        Dim intRow As Integer
        Dim decWARIBIKI As Decimal

        Dim listUrtz101 As List(Of clsURTZ.ClsURTZ.Data_M)

        intDDATE = fncCheck_CInt(txtDDate.Text)

        listUrtz101 = New List(Of clsURTZ.ClsURTZ.Data_M)

        ' The grid gets one more row than there are read lines. Lines are 1-based in gudtMeisai,
        ' while grid rows are 0-based.
        mrsMeisai.RowCount = intReadMax + 1
        For i = 1 To intReadMax
            intRow = i - 1
            With gudtMeisai(i)


                .intLine = i

                '(1)                JAN)
                If 0 < .lngJAN Then
                    ' gobjSYOHN holds a single-element array that is reused for each line, and the
                    ' tax lookups further down read from it.
                    ReDim gobjSYOHN.mudtSYOHN(0)
                    gobjSYOHN.mudtSYOHN(0).mintKAISYA = udtkey.intKAISYA
                    gobjSYOHN.mudtSYOHN(0).mintTENPO = udtkey.intTENPO
                    gobjSYOHN.mudtSYOHN(0).mlngCD = .lngJAN

                    ' A product that is found but has a non-zero mintDELDATE is shown with the
                    ' same not-registered message as one that is missing.
                    If gobjSYOHN.fnc商品_get() = True And gobjSYOHN.mudtSYOHN(0).mintDELDATE = 0 Then
                        mrsMeisai(intRow, "JAN_NM").Value = gobjSYOHN.mudtSYOHN(0).mstrNM

                        .intKIKAKCD1 = gobjSYOHN.mudtSYOHN(0).mintKIKAKCD1
                        .intKIKAKCD2 = gobjSYOHN.mudtSYOHN(0).mintKIKAKCD2
                        .intKIKAKCD3 = gobjSYOHN.mudtSYOHN(0).mintKIKAKCD3
                        .intKIKAKCD4 = gobjSYOHN.mudtSYOHN(0).mintKIKAKCD4
                        .intKIKAKCD5 = gobjSYOHN.mudtSYOHN(0).mintKIKAKCD5
                        .intKIKAKCD6 = gobjSYOHN.mudtSYOHN(0).mintKIKAKCD6

                    Else
                        mrsMeisai(intRow, "JAN_NM").Value = gstrMsg商品未登録
                    End If   'SYOHN

                    ' Lines that carry a product code have their department and base-price cells
                    ' locked.
                    mrsMeisai(intRow, "BUMON").Selectable = False
                    mrsMeisai(intRow, "HKIN").Selectable = False

                    ' Lines with intMKUBN 1 go into the local list, and all other kinds are passed
                    ' to gobjToH0161MT along with the product's mintCrossMall value.
                    If .intMKUBN = 1 Then
                        fncAdd売上バラ(gudtMeisai(i), listUrtz101)
                    Else
                        gobjToH0161MT.AddJan(.lngJAN, gobjSYOHN.mudtSYOHN(0).mintCrossMall)
                    End If

                Else
                    '部門のみ入力。入力個数 1
                    mrsMeisai(intRow, "JAN_NM").Value = gstrMsg部門扱い
                End If 'If( lngJAN(i) <> 0 )

                '(Grid)         部門名称)
                strBUMON_NM = fncGetNM_MyTable(gdtbBUMON, .intBUMON)
                ' 変数。未登録の場合に "未登録"が戻される
                If strBUMON_NM <> "未登録" Then
                    mrsMeisai(intRow, "BUMON_NM").Value = strBUMON_NM
                Else
                    mrsMeisai(intRow, "BUMON_NM").Value = gstrMsg部門未登録
                End If

                '(2～6)           ー転写ー
                mrsMeisai(intRow, "JAN").Value = .lngJAN
                mrsMeisai(intRow, "BUMON").Value = .intBUMON
                mrsMeisai(intRow, "KOSU").Value = .decKOSU

                ReDim gobjBumon.mudtBUMON(0)
                gobjBumon.mudtBUMON(0).mintKAISYA = gintIni会社
                gobjBumon.mudtBUMON(0).mintCD = .intBUMON
                ' If the department lookup fails, intHINKUBN2 keeps its current value.
                If gobjBumon.fnc部門_get() Then
                    .intHINKUBN2 = gobjBumon.mudtBUMON(0).mintNKUBN2
                End If

                ' A department-only line has no product record, so one is built from the
                ' department's tax kind and effective tax numbers. This lets the tax lookups below
                ' work the same way for both kinds of line.
                If .lngJAN = 0 Then
                    ReDim gobjSYOHN.mudtSYOHN(0)
                    With gobjSYOHN.mudtSYOHN(0)
                        .mintURITAX = gobjBumon.mudtBUMON(0).mintURITAX
                        .mintBUMON = gobjBumon.mudtBUMON(0).mintCD
                        .mintITAK = gobjBumon.mudtBUMON(0).mintIKUBN
                        .mintHINKUBN2 = gobjBumon.mudtBUMON(0).mintNKUBN2

                        .EffectiveTaxNo1 = gobjBumon.mudtBUMON(0).EffectiveTaxNo1
                        .EffectiveTaxNo2 = gobjBumon.mudtBUMON(0).EffectiveTaxNo2
                        .EffectiveTaxNoD = gobjBumon.mudtBUMON(0).EffectiveTaxNoD
                    End With
                End If


                ' Tax entries are looked up for the slip date taken from txtDDate, so that date
                ' must already be displayed.
                Dim utaxTaxInfo1 As clsTAXMF.TaxInfo = gobjTaxmf.GetTaxInfo(gobjSYOHN.mudtSYOHN(0).EffectiveTaxNo1, intDDATE)
                Dim utaxTaxInfo2 As clsTAXMF.TaxInfo = gobjTaxmf.GetTaxInfo(gobjSYOHN.mudtSYOHN(0).EffectiveTaxNo2, intDDATE)
                Dim utaxTaxInfoD As clsTAXMF.TaxInfo = gobjTaxmf.GetTaxInfo(gobjSYOHN.mudtSYOHN(0).EffectiveTaxNoD, intDDATE)
                ' A stored tax number of 0 is filled from the product's first effective tax
                ' number, and the line is then marked as not switched.
                If .intTAXNO = 0 Then
                    .intTAXNO = gobjSYOHN.mudtSYOHN(0).EffectiveTaxNo1
                    .intTAXSWITCHFLAG = 0
                End If
                If .intTAXNO_D = 0 Then
                    .intTAXNO_D = gobjSYOHN.mudtSYOHN(0).EffectiveTaxNoD
                End If
                ' When the line uses its second tax number, the two entries are swapped so that
                ' TaxInfo1 always holds the entry in use.
                If .intTAXSWITCHFLAG = 1 Then
                    Dim swapTaxInfo As clsTAXMF.TaxInfo
                    swapTaxInfo = utaxTaxInfo1
                    utaxTaxInfo1 = utaxTaxInfo2
                    utaxTaxInfo2 = swapTaxInfo
                End If
                If .intTAXKUBN = 2 Then
                    .decTAXRATE = 0
                    .decTAXRATE_D = 0
                Else
                    .decTAXRATE = utaxTaxInfo1.RITU
                    .decTAXRATE_D = utaxTaxInfoD.RITU
                End If
                mrsMeisai(intRow, "TAX").Value = fncGetTaxName(.intTAXKUBN, .decTAXRATE)

                ' These cached entries are what subSet_MeisaiArray later reads through
                ' gudtMeisaiMemo.
                gudtMeisaiMemo(intRow + 1).syohn = gobjSYOHN.mudtSYOHN(0)
                gudtMeisaiMemo(intRow + 1).TaxInfo1 = utaxTaxInfo1
                gudtMeisaiMemo(intRow + 1).TaxInfo2 = utaxTaxInfo2
                gudtMeisaiMemo(intRow + 1).TaxInfoD = utaxTaxInfoD
                gudtMeisaiMemo(intRow + 1).TaxSwitchFlag = .intTAXSWITCHFLAG = 1


                '（Grid)      売上金額等の計算
                If .intTAXKUBN = 1 Then
                    If .decKOSU <> 0 Then
                        ' The apportioned amounts are added back into the selling total and unit
                        ' price and taken out of the discount, so the grid shows the line before
                        ' apportionment.
                        .decURKINS = (.decURKES + .decSKEIANBN + .decMIXANBN) / .decKOSU
                    End If
                    .decNEBKS = (.decNEBKS - .decSKEIANBN - .decMIXANBN)
                    .decURKES = (.decURKES + .decSKEIANBN + .decMIXANBN)
                    If .decKOSU = 0 Then
                        decWARIBIKI = 0
                    ElseIf .decUKINS = 0 Then
                        decWARIBIKI = 100
                    Else
                        ' The rate is rebuilt from the amounts and rounded up unless its fraction
                        ' is 0.1 or less. For example, a discount of 155 on 1000 × 1 gives 15.5 +
                        ' 0.9, which floors to 16, while 151 gives 15.1 + 0.9, which floors to 16,
                        ' and 150 gives 15.9, which floors to 15.
                        decWARIBIKI = ((.decNEBKS * 100) / (.decUKINS * .decKOSU)) + 0.9D
                    End If
                    mrsMeisai(intRow, "WARIBIKI").Value = Int(decWARIBIKI)
                    mrsMeisai(intRow, "HKIN").Value = .decUKINS
                    mrsMeisai(intRow, "URKIN").Value = .decURKINS
                    mrsMeisai(intRow, "NEBIKI").Value = .decNEBKS
                    mrsMeisai(intRow, "URKEI").Value = .decURKES
                Else
                    If .decKOSU <> 0 Then
                        .decURKIN = (.decURKEN + .decSKEIANBN + .decMIXANBN) / .decKOSU
                    End If
                    .decNEBK = (.decNEBK - .decSKEIANBN - .decMIXANBN)
                    .decURKEN = (.decURKEN + .decSKEIANBN + .decMIXANBN)
                    ' A quantity of 0 gives a rate of 0, and a base price of 0 gives 100, which
                    ' avoids dividing by zero.
                    If .decKOSU = 0 Then
                        decWARIBIKI = 0
                    ElseIf .decUKIN = 0 Then
                        decWARIBIKI = 100
                    Else
                        decWARIBIKI = ((.decNEBK * 100) / (.decUKIN * .decKOSU)) + 0.9D
                    End If

                    mrsMeisai(intRow, "WARIBIKI").Value = Int(decWARIBIKI)
                    mrsMeisai(intRow, "HKIN").Value = .decUKIN
                    mrsMeisai(intRow, "URKIN").Value = .decURKIN
                    mrsMeisai(intRow, "NEBIKI").Value = .decNEBK
                    mrsMeisai(intRow, "URKEI").Value = .decURKEN
                End If

                ' 台帳処理用に配列にコピー
                .lngJan_Old = .lngJAN
                ' These fields keep the values as loaded, before any edits.
                .decZKOSU_Old = .decKOSU
                .decZDKEI_Old = .decDKEI
                .decZUKEI_Old = .decUKEI

                ' The rate derived here, not one typed by the user, becomes the remembered rate
                ' for the line.
                gdec割引率Old(intRow + 1) = Int(decWARIBIKI)
            End With '（Grid)      結果のセット -------------------------------
        Next

    End Sub

    ''' <summary>
    ''' キー項目を画面セット
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub sub表示HeddaKey(ByVal udtKey As clsURTZ.ClsURTZ.Data_Key, ByVal udtT As clsURTZ.ClsURTZ.Data_T)

        '----------------------------------------------------
        '読込んだ取引データをHeaderへ表示
        '----------------------------------------------------
        Dim strCCD_new As String = ""
        Dim strTANTO_NM As String = ""
        Dim blnDesp As Boolean

        blnDesp = True

        With Me

            .txtTenpo.Text = udtKey.intTENPO.ToString
            .lblTenpoNM.Text = fncGetNM_MyTable(gdtbTENPO, udtKey.intTENPO)

            .txtTanto.Text = udtT.lngTANTO.ToString
            .lblTantoNM.Text = fncGetNM_MyTable(gdtbTANTO, udtT.lngTANTO)

            .txt客層.Text = udtT.intKYKSO.ToString
            .lbl客層NM.Text = fncGetNM_MyTable(gdtbKYAKUSOU, udtT.intKYKSO)

            .txtRegi.Text = udtKey.intREGNO.ToString
            ' An integer date is shown with the "0000/00/00" mask, which inserts slashes between
            ' the digit groups.
            .txtDDate.Text = Format(udtKey.intDDATE, "0000/00/00")
            .txtDenp.Text = udtKey.intDENP.ToString

            '------------------------------
            .txt顧客.Text = udtKey.lngCCD.ToString
            ' Customer 0 means there is no customer. In that case the name is cleared and no
            ' lookup is made.
            If udtKey.lngCCD = 0 Then
                lbl顧客NM.Text = ""
                ' When the print mode's last digit is 6, the shared rounding mode gint端数処理 comes
                ' from the customer or from the system default. This changes every tax conversion
                ' in this file that runs afterwards.
                If gintPrintMode Mod 10 = 6 Then
                    gint端数処理 = gobjSystem.mudtSYSTM(0).mintHASU
                End If
            Else
                gobjKmf.mintKaisya = gintIni会社
                gobjKmf.mudtKMF(0).mintKAISYA = gintIni会社
                gobjKmf.mudtKMF(0).mlngCCD = udtKey.lngCCD
                ' blnDesp records whether the customer lookup succeeded.
                blnDesp = gobjKmf.fnc顧客_get2
                If blnDesp Then
                    lbl顧客NM.Text = gobjKmf.mudtKMF(0).mstrNM

                    If gintPrintMode Mod 10 = 6 Then
                        gint端数処理 = gobjKmf.mudtKMF(0).mintTAXCOMP
                    End If
                Else
                    lbl顧客NM.Text = "未登録"   '未登録の時

                    If gintPrintMode Mod 10 = 6 Then
                        gint端数処理 = gobjSystem.mudtSYSTM(0).mintHASU
                    End If

                End If
            End If

            .txtBiko.Text = udtT.strMEMO1


        End With

    End Sub
    ''' <summary>
    ''' Builds an empty table of tax totals keyed by the pair of tax rate and tax number. The five
    ''' amount columns default to 0, so a new row starts with zero sums. Adding a second row with
    ''' the same rate and number raises a ConstraintException.
    ''' </summary>
    Private Function CreateUrtzt101DataTable() As System.Data.DataTable
        Dim dt As System.Data.DataTable
        Dim dataColTaxRate As System.Data.DataColumn
        Dim dataColTaxNo As System.Data.DataColumn

        dt = New System.Data.DataTable()

        dataColTaxRate = dt.Columns.Add("TaxRate", GetType(Decimal))

        dataColTaxNo = dt.Columns.Add("TaxNo", GetType(Decimal))

        dt.PrimaryKey = New System.Data.DataColumn() {dataColTaxRate, dataColTaxNo}

        dt.Columns.Add("STaxedAmount", GetType(Decimal)).DefaultValue = 0
        dt.Columns.Add("UTaxedAmount", GetType(Decimal)).DefaultValue = 0
        dt.Columns.Add("HTaxedAmount", GetType(Decimal)).DefaultValue = 0
        dt.Columns.Add("STax", GetType(Decimal)).DefaultValue = 0
        dt.Columns.Add("UTax", GetType(Decimal)).DefaultValue = 0

        Return dt
    End Function
End Class
