' Stand-in for the maker's Frm商品緊急登録 dialog: the emergency registration of a product on the
' spot. An empty code takes the next in-store code (JAN head gintJan_Head, check digit added); the
' tax-included price follows from the department's tax. OK returns the new code in SyohnCd.
Namespace Frm商品緊急登録
    Public Class Frm商品緊急登録
        Inherits Form

        Public gstrInPGMID As String
        Public gintIn端数処理 As Integer
        Public gintInKinkyu As Integer
        Public gintInSyohnTenpoLock As Integer
        Public gintJan_Head As Integer
        Public CommDB As clsCommDB.mclsCommDB
        Public gFrmMs_Get As frmMASTER_GET.mfrmMASTER_GET
        Public gintInTenpo As Integer
        Public SyohnCd As Long

        Private ReadOnly mtxtJAN As New TextBox With {.Location = New Point(100, 10), .Width = 160}
        Private ReadOnly mtxtNM As New TextBox With {.Location = New Point(100, 38), .Width = 260}
        Private ReadOnly mtxtBUMON As New TextBox With {.Location = New Point(100, 66), .Width = 60}
        Private ReadOnly mtxtUKIN As New TextBox With {.Location = New Point(100, 94), .Width = 100}
        Private ReadOnly mbtnOK As New Button With {.Text = "登録", .Location = New Point(200, 130), .Width = 80}
        Private ReadOnly mbtnCancel As New Button With {.Text = "中止", .Location = New Point(290, 130), .Width = 80, .DialogResult = DialogResult.Cancel}

        Public Sub New()
            Text = "商品緊急登録"
            ClientSize = New Size(384, 166)
            StartPosition = FormStartPosition.CenterParent
            FormBorderStyle = FormBorderStyle.FixedDialog
            MinimizeBox = False
            MaximizeBox = False
            CancelButton = mbtnCancel
            Dim strLabels() As String = {"商品コード", "商品名", "部門(Home)", "売価(税抜)"}
            For i = 0 To 3
                Controls.Add(New Label With {.Text = strLabels(i), .Location = New Point(10, 13 + i * 28), .AutoSize = True})
            Next
            Controls.AddRange({mtxtJAN, mtxtNM, mtxtBUMON, mtxtUKIN, mbtnOK, mbtnCancel})
            AddHandler mbtnOK.Click, Sub() subRegister()
            AddHandler mtxtBUMON.KeyDown, AddressOf subBumonKeyDown
        End Sub

        Private Sub subBumonKeyDown(sender As Object, e As KeyEventArgs)
            If e.KeyCode <> Keys.Home Then Return
            gFrmMs_Get.mintInMaster = clsSETMF.enmSet_Master.Bumon
            gFrmMs_Get.mblnInCond1_Flag = False
            gFrmMs_Get.ShowDialog(Me)
            If gFrmMs_Get.mblnOutFlag Then mtxtBUMON.Text = gFrmMs_Get.mlngOutCD.ToString()
        End Sub

        Private Sub subRegister()
            Dim intKaisya As Integer = CInt(CommDB.Xml初期設定.Xml会社)
            Dim intTenpo As Integer = If(gintInSyohnTenpoLock = 1, 0, gintInTenpo)
            Dim lngJAN As Long, intBUMON As Integer, decUKIN As Decimal
            Dim objBumon As New clsBUMON.mclsBUMON With {.mcnnMate = CommDB.mcnnMate}
            objBumon.mudtBUMON(0).mintKAISYA = intKaisya
            Integer.TryParse(mtxtBUMON.Text, objBumon.mudtBUMON(0).mintCD)
            If mtxtNM.Text.Trim() = "" OrElse Not Decimal.TryParse(mtxtUKIN.Text, decUKIN) OrElse Not objBumon.fnc部門_get() Then
                MessageBox.Show("商品名・部門・売価を入力してください。", "確認", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return
            End If
            intBUMON = objBumon.mudtBUMON(0).mintCD
            If mtxtJAN.Text.Trim() = "" Then
                '店内コード: JANヘッド + 連番 + チェックデジット
                Dim strHead As String = gintJan_Head.ToString("00")
                Dim lngMax As Long = DB.Lng(DB.Scalar(CommDB.mcnnMate, "SELECT COALESCE(MAX(CD / 10), 0) FROM SYOHN WHERE KAISYA = :KAISYA" &
                                                      " AND CD BETWEEN :CDFROM AND :CDTO", "KAISYA", intKaisya,
                                                      "CDFROM", CLng(strHead & "00000000000"), "CDTO", CLng(strHead & "99999999999")))
                Dim objJAN As New cls共通.mClsＪＡＮ管理 With {.mlngInJAN = Math.Max(lngMax + 1, CLng(strHead & "0000000001"))}
                objJAN.fncＪＡＮ_Chk_Add()
                lngJAN = objJAN.mlngOutJAN
            ElseIf Not Long.TryParse(mtxtJAN.Text, lngJAN) OrElse lngJAN <= 0 Then
                MessageBox.Show("商品コードが正しくありません。", "確認", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return
            End If
            Dim objTax As New clsTAXMF.mclsTAXMF With {.mcnnMate = CommDB.mcnnMate}
            Dim udtTax = objTax.GetTaxInfo(objBumon.mudtBUMON(0).EffectiveTaxNo1, CInt(Today.ToString("yyyyMMdd")))
            Dim decUKINS As Decimal = New cls共通.mclsTAX().GetPriceWithTax(decUKIN, If(udtTax Is Nothing, 0D, udtTax.RITU), 0, gintIn端数処理)
            Try
                DB.Execute(CommDB.mcnnMate, "INSERT INTO SYOHN (KAISYA, TENPO, CD, NM, BUMON, URITAX, UKIN, UKINS, UKIN_K2, UKINS_K2, PGMID)" &
                           " VALUES (:KAISYA, :TENPO, :CD, :NM, :BUMON, 9, :UKIN, :UKINS, :UKIN, :UKINS, :PGMID)",
                           "KAISYA", intKaisya, "TENPO", intTenpo, "CD", lngJAN, "NM", mtxtNM.Text.Trim(), "BUMON", intBUMON,
                           "UKIN", decUKIN, "UKINS", decUKINS, "PGMID", gstrInPGMID)
            Catch ex As Exception
                MessageBox.Show("この商品コードは登録済みです。", "確認", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return
            End Try
            SyohnCd = lngJAN
            DialogResult = DialogResult.OK
        End Sub
    End Class
End Namespace
