Imports Xunit

''' <summary>The jobs of the sales-slip screen, driven through the form.</summary>
Public Class frmH0501MTTest
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new instance of this class for each test, so every test gets its own screen,
    ''' opened by this initializer on the shared test database.
    ''' </summary>
    Private ReadOnly frm As frmH0501MT = TestForm.Open()

    ''' <summary>
    ''' xUnit calls this after each test; TestForm.Close puts the settings file back, so a test that
    ''' changes the start-up settings, as the exit test does, leaves the next test unaffected.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        TestForm.Close(frm)
    End Sub

    <Fact>
    Public Sub 起動_ヘッダーとマスターのコンボを表示する()
        ' Header positions 8 and 9 carry the staff code and name; the staff-change test checks the
        ' same two after switching staff.
        Assert.Equal({"売上伝票入力", "H0501MT", "1", "1", "1001", "佐藤 一郎"},
                     {frm.CntHP.mcntHP_NAME(0), frm.CntHP.mcntHP_NAME(1), frm.CntHP.mcntHP_NAME(4), frm.CntHP.mcntHP_NAME(6), frm.CntHP.mcntHP_NAME(8), frm.CntHP.mcntHP_NAME(9)})
        ' The store, staff and customer-group combos are read from the masters of the test
        ' database; the store label shows the first store's name.
        Assert.Equal({"本店", "駅前店"}, frm.cboTenpo.Items.Cast(Of Object)().Select(Function(o) frm.cboTenpo.GetItemText(o)).ToArray())
        Assert.Equal({"佐藤 一郎", "田中 花子"}, frm.cboTanto.Items.Cast(Of Object)().Select(Function(o) frm.cboTanto.GetItemText(o)).ToArray())
        Assert.Contains("法人", frm.cbo客層.Items.Cast(Of Object)().Select(Function(o) frm.cbo客層.GetItemText(o)))
        Assert.Equal("本店", frm.lblTenpoNM.Text)
    End Sub

    <Fact>
    Public Sub 新規_商品行と部門行を登録し取消行は登録しない()
        ' Kind 1, store 1, customer 1001, slip 501; a valid header lets Enter at the slip number
        ' open the grid for input.
        TestForm.Header(frm, 1, 1, 1001, 20261210, 501)
        TestForm.Cell(frm, 0, "JAN", "4901234567900")
        TestForm.Cell(frm, 0, "KOSU", "3")
        TestForm.Cell(frm, 1, "JAN", "4901234567917")
        ' Row 2 clears the product code and gives a department, quantity and price instead, which
        ' makes a line without a product.
        TestForm.Cell(frm, 2, "JAN", "")
        TestForm.Cell(frm, 2, "BUMON", "20")
        TestForm.Cell(frm, 2, "KOSU", "1")
        TestForm.Cell(frm, 2, "HKIN", "500")
        ' The delete box of row 1 is made current and its content-click handler is run directly,
        ' which marks that line as cancelled so that F12 skips it.
        frm.mrsMeisai.CurrentCellPosition = New GrapeCity.Win.MultiRow.CellPosition(1, "chkDelete")
        TestForm.Run(frm, "mrsMeisai_CellContentClick", frm.mrsMeisai, New GrapeCity.Win.MultiRow.CellEventArgs(1, "chkDelete"))

        TestForm.Key(frm, 12)

        Dim dtbM = TestForm.Query("SELECT GYO, JAN, BUMON, KOSU, URKEI FROM URTZM WHERE DENP = 501 AND DELDATE = 0 ORDER BY GYO")
        ' Two lines are stored: the product line of row 0 and the department line; the cancelled
        ' row 1 is absent.
        Assert.Equal(2, dtbM.Rows.Count)
        Assert.Equal(4901234567900L, CLng(dtbM.Rows(0)("JAN")))
        Assert.Equal(3D, CDec(dtbM.Rows(0)("KOSU")))
        Assert.Equal(258D, CDec(dtbM.Rows(0)("URKEI")))          ' the customer's price 90 less 5% (4) = 86, times 3
        ' The department line is stored with product code 0.
        Assert.Equal(0L, CLng(dtbM.Rows(1)("JAN")))
        Assert.Equal(20, CInt(dtbM.Rows(1)("BUMON")))
        Assert.Equal(500D, CDec(dtbM.Rows(1)("URKEI")))
        Dim dtbT = TestForm.Query("SELECT DKUBN, DATA1, DATA3, DATA10 FROM URTZT WHERE DENP = 501 AND DELDATE = 0 ORDER BY GYO")
        ' The first slip-total row (DKUBN 0) holds the total in DATA3, and the next row holds the
        ' payment in DATA1.
        Assert.Equal(0, CInt(dtbT.Rows(0)("DKUBN")))
        ' 758 is 258 plus 500; 10% of it is 75.8, which is kept as 75.
        Assert.Equal(833D, CDec(dtbT.Rows(0)("DATA3")))          ' 758 and 10% tax 75
        Assert.Equal(1, CInt(dtbT.Rows(1)("DKUBN")))             ' 全現金
        Assert.Equal(833D, CDec(dtbT.Rows(1)("DATA1")))

        ' A second slip, 512, has its customer box emptied after Enter at the slip number, and it
        ' must still register its single line.
        TestForm.Header(frm, 1, 1, 0, 20261210, 512)
        frm.txt顧客.Text = ""                                ' the customer left empty
        TestForm.Cell(frm, 0, "JAN", "4901234567900")
        TestForm.Key(frm, 12)
        Assert.Equal(1, TestForm.Query("SELECT * FROM URTZM WHERE DENP = 512 AND DELDATE = 0").Rows.Count)
    End Sub

    <Fact>
    Public Sub 明細_数量の入力で行と合計を計算し数量0は入力を続ける()
        TestForm.Header(frm, 1, 1, 0, 20261210, 502)
        TestForm.Cell(frm, 0, "JAN", "4901234567931")
        TestForm.Cell(frm, 0, "KOSU", "4")

        ' gudtMeisai is indexed from 1, so grid row 0 is gudtMeisai(1).
        Assert.Equal(4D, gudtMeisai(1).decKOSU)
        Assert.Equal("1,200", frm.mrsMeisai(0, "URKEI").DisplayText)
        Assert.Equal("4", frm.lblTkosu.Text)
        Assert.Equal("1,320", frm.lblTotal.Text)          ' 300 x 4 and 10% tax

        TestForm.Cell(frm, 0, "KOSU", "0")                ' a line's quantity may not be 0

        ' The cursor stays in the quantity cell with the editor still open, and the stored
        ' quantity keeps 4.
        Assert.Equal("KOSU", frm.mrsMeisai.CurrentCell.Name)
        Assert.NotNull(frm.mrsMeisai.EditingControl)
        Assert.Equal(4D, gudtMeisai(1).decKOSU)
    End Sub

    <Fact>
    Public Sub 変更_読み込んだ伝票の数量を変えて更新する()
        ' F7 switches to change mode before the header is filled.
        TestForm.Key(frm, 7)
        Assert.Equal(処理Mode.変更, genmMode)
        ' txtRegi is filled before Enter at the slip number, which then loads the seeded slip 1
        ' into the grid.
        frm.txtRegi.Text = "1"
        TestForm.Header(frm, 1, 1, 1001, 20261201, 1)
        Assert.Equal(4, frm.mrsMeisai.RowCount)             ' the slip's three lines and an empty one
        Assert.Equal("りんごジュース", frm.mrsMeisai(0, "JAN_NM").Value)

        TestForm.Cell(frm, 0, "KOSU", "5")
        TestForm.Key(frm, 12)

        Dim dtbM = TestForm.Query("SELECT JAN, KOSU FROM URTZM WHERE DENP = 1 AND DDATE = 20261201 AND DELDATE = 0 ORDER BY GYO")
        Assert.Equal(3, dtbM.Rows.Count)
        Assert.Equal(5D, CDec(dtbM.Rows(0)("KOSU")))
        ' The second line keeps its quantity of 2.
        Assert.Equal(2D, CDec(dtbM.Rows(1)("KOSU")))
        ' Three lines of the slip carry DELDATE > 0 beside the three live ones, so the replaced
        ' rows are expected to stay in the table as deleted.
        Assert.Equal(3, TestForm.Query("SELECT * FROM URTZM WHERE DENP = 1 AND DDATE = 20261201 AND DELDATE > 0").Rows.Count)
        Dim dtbT = TestForm.Query("SELECT DKUBN FROM URTZT WHERE DENP = 1 AND DDATE = 20261201 AND DELDATE = 0 ORDER BY GYO")
        ' The live slip-total rows are expected with these DKUBN values, in GYO order.
        Assert.Equal({0, 1, 101, 101, 83}, dtbT.Rows.Cast(Of DataRow)().Select(Function(r) CInt(r("DKUBN"))).ToArray())
    End Sub

    <Fact>
    Public Sub 削除_パスワードの後に読み込んだ返品伝票を削除する()
        ' F8 asks for a password; the answer types 1234 in the dialog's first text box and presses
        ' Enter by invoking the protected Form.OnKeyDown through reflection.
        TestForm.Dialog(Of FrmPassWard.frmPassW)(Sub() TestForm.Key(frm, 8),
            Sub(dlg)
                dlg.Controls.OfType(Of TextBox)().First().Text = "1234"
                GetType(Form).GetMethod("OnKeyDown", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).
                    Invoke(dlg, {New KeyEventArgs(Keys.Enter)})
            End Sub)
        Assert.Equal(処理Mode.削除, genmMode)
        frm.txtRegi.Text = "1"
        ' Kind 2, customer 1002, slip 3: a seeded return slip, whose source-slip date field is
        ' filled on loading.
        TestForm.Header(frm, 2, 1, 1002, 20261206, 3)
        Assert.Equal("2026/12/02", frm.txt返品元伝票日付.Text)

        ' In delete mode F12 removes the slip, so no live header or line rows are left.
        TestForm.Key(frm, 12)

        Assert.Equal(0, TestForm.Query("SELECT * FROM URTZT WHERE DENP = 3 AND DDATE = 20261206 AND DELDATE = 0").Rows.Count)
        Assert.Equal(0, TestForm.Query("SELECT * FROM URTZM WHERE DENP = 3 AND DDATE = 20261206 AND DELDATE = 0").Rows.Count)
    End Sub

    <Fact>
    Public Sub 税変換_行の税率を第二税率に切り替える()
        TestForm.Header(frm, 1, 1, 0, 20261210, 503)
        TestForm.Cell(frm, 0, "JAN", "4901234567894")
        Assert.Equal("外8%", frm.mrsMeisai(0, "TAX").Value)
        ' Without a typed quantity a line counts 1 piece, as the discount test's 300 + 150 = 450
        ' shows, so this line is 200: 16 at 8% and 20 at 10%.
        Assert.Equal("16", frm.lblTtax.Text)

        ' F10 acts on the current line, so the cursor is put on row 0 first; the rate becomes 10%
        ' and the line's switch flag becomes 1.
        frm.mrsMeisai.CurrentCellPosition = New GrapeCity.Win.MultiRow.CellPosition(0, "KOSU")
        TestForm.Key(frm, 10)

        Assert.Equal("外10%", frm.mrsMeisai(0, "TAX").Value)
        Assert.Equal(10D, gudtMeisai(1).decTAXRATE)
        Assert.Equal(1, gudtMeisai(1).intTAXSWITCHFLAG)
        Assert.Equal("20", frm.lblTtax.Text)
    End Sub

    <Fact>
    Public Sub 登録後_売掛残と顧客別売上数とH0161MTへの引渡し()
        gintFunc12 = 3                                     ' 全売掛
        ' Use = 1 turns on the hand-off to H0161MT, which the log must record after F12.
        gobjToH0161MT.Use = 1
        TestForm.Header(frm, 1, 1, 1001, 20261210, 504)
        TestForm.Cell(frm, 0, "JAN", "4901234567931")
        TestForm.Cell(frm, 0, "KOSU", "2")

        TestForm.Key(frm, 12)

        ' 300 less 5% is 285; times 2 is 570; 10% tax of 57 makes 627.
        Assert.Equal(627D, CDec(TestForm.Query("SELECT URIZAN FROM KMF WHERE CCD = 1001").Rows(0)(0)))   ' 300 less 5%, x 2, and tax
        Assert.Equal(2D, CDec(TestForm.Query("SELECT VALUE1 FROM KMFSUB WHERE KYAKU = 1 AND JAN = 4901234567931").Rows(0)(0)))
        ' The log file is named by program id and today's date in yyyyMMdd form.
        Dim strLog As String = IO.File.ReadAllText(IO.Path.Combine(gstrAPL_PATH, "LOG", gstrPGMID & "_" & Now.ToString("yyyyMMdd") & ".log"))
        Assert.Contains("H0161MT 伝票:504 JAN:4901234567931", strLog)
    End Sub

    <Fact>
    Public Sub ヘッダーチェック_未登録の店舗と伝票番号なしは明細へ進まない()
        ' Store 9 is not in the master, so one message is shown and the grid gets no rows.
        Dim lst = TestForm.Messages(Sub() TestForm.Header(frm, 1, 9, 0, 20261210, 505))
        Assert.Equal({"店舗が未登録です。"}, lst)
        Assert.Equal(0, frm.mrsMeisai.RowCount)

        ' Slip number 0 counts as not given.
        lst = TestForm.Messages(Sub() TestForm.Header(frm, 1, 1, 0, 20261210, 0))
        Assert.Equal({"伝票番号を入力してください。"}, lst)

        lst = TestForm.Messages(Sub() TestForm.Header(frm, 1, 1, 0, 20231130, 505))
        ' Only the count of messages is checked here, and the grid must stay empty.
        Assert.Single(lst)                                 ' before the lock date
        Assert.Equal(0, frm.mrsMeisai.RowCount)

        ' In new mode, with register 1, the seeded slip 1 already exists and is refused.
        frm.txtRegi.Text = "1"
        lst = TestForm.Messages(Sub() TestForm.Header(frm, 1, 1, 1001, 20261201, 1))
        Assert.Equal({"既にこの伝票はあります。"}, lst)
    End Sub

    <Fact>
    Public Sub 小計値引_明細の金額で按分して登録する()
        TestForm.Header(frm, 1, 1, 0, 20261210, 506)
        TestForm.Cell(frm, 0, "JAN", "4901234567931")      ' 300
        TestForm.Cell(frm, 1, "JAN", "4901234567917")      ' 150
        frm.txt小計値引.Text = "90"
        ' The LostFocus handler is run directly to compute the discount; its target is the two
        ' lines' 300 + 150 = 450.
        TestForm.Run(frm, "txt小計値引_LostFocus", frm.txt小計値引, EventArgs.Empty)
        Assert.Equal(450D, CDec(frm.lbl小計値引対象額.Text))

        TestForm.Key(frm, 12)

        Dim dtbM = TestForm.Query("SELECT SKEIANBN, URKEI FROM URTZM WHERE DENP = 506 AND DELDATE = 0 ORDER BY GYO")
        Assert.Equal(60D, CDec(dtbM.Rows(0)("SKEIANBN")))
        Assert.Equal(30D, CDec(dtbM.Rows(1)("SKEIANBN")))
        Assert.Equal(240D, CDec(dtbM.Rows(0)("URKEI")))

        TestForm.Header(frm, 1, 1, 0, 20261210, 513)
        TestForm.Cell(frm, 0, "JAN", "4901234567917")      ' 150
        TestForm.Cell(frm, 1, "JAN", "4901234567917")      ' 150
        TestForm.Cell(frm, 2, "JAN", "4901234567900")      ' 100
        frm.txt小計値引.Text = "1"                           ' every share rounds to 0
        TestForm.Run(frm, "txt小計値引_LostFocus", frm.txt小計値引, EventArgs.Empty)
        TestForm.Key(frm, 12)
        ' Each share of 1 is 1 × 150 / 400 = 0.375 or 1 × 100 / 400 = 0.25, all of which round to
        ' 0, yet the shares must still add up to 1.
        Assert.Equal(1D, CDec(TestForm.Query("SELECT SUM(SKEIANBN) FROM URTZM WHERE DENP = 513 AND DELDATE = 0").Rows(0)(0)))
    End Sub

    <Fact>
    Public Sub 端数処理と税表示名の規則()
        ' The third argument picks the rounding: 0 cuts (12.9 → 12), 1 rounds half up (12.5 → 13),
        ' 2 rounds away from zero (−12.1 → −13); the second argument gives the decimals kept
        ' (12.349 → 12.34).
        Assert.Equal(12D, frm.fncRound(12.9D, 0, 0))
        Assert.Equal(13D, frm.fncRound(12.5D, 0, 1))
        Assert.Equal(-13D, frm.fncRound(-12.1D, 0, 2))
        Assert.Equal(12.34D, frm.fncRound(12.349D, 2, 0))
        ' The first argument picks outer, inner or tax-free; tax-free shows no rate.
        Assert.Equal("外10%", frm.fncGetTaxName(0, 10D))
        Assert.Equal("内8%", frm.fncGetTaxName(1, 8D))
        Assert.Equal("非課税", frm.fncGetTaxName(2, 0D))
    End Sub

    <Fact>
    Public Sub 会計_小計値引と二つの支払方法で登録する()
        TestForm.Header(frm, 1, 1, 1002, 20261210, 507)
        TestForm.Cell(frm, 0, "JAN", "4901234567931")
        TestForm.Cell(frm, 0, "KOSU", "2")                 ' 300 x 2
        TestForm.Cell(frm, 1, "JAN", "4901234567917")      ' 150

        Dim strTax As String = "", decChange As Decimal
        ' The payment dialog that F5 opens is answered by the inner handler; the promotion dialog
        ' opened during F5 is answered by the outer one, which sets promotion code 2 and closes
        ' it.
        TestForm.Dialog(Of frmTrackingPro)(
            Sub()
                TestForm.Dialog(Of frmH0501MT_会計)(Sub() TestForm.Key(frm, 5),
                    Sub(dlg)
                        dlg.txt小計値引.Text = "70"
                        dlg.sub小計値引計算()
                        strTax = dlg.lblTtax.Text
                        ' Payment 1 is 600 in cash and payment 2 is 248 on account; these combo
                        ' indexes come back as DKUBN 1 and 3 in the slip-total rows.
                        dlg.cbo支払(0).SelectedIndex = 1            ' 現金
                        dlg.txt金額(0).Text = "600"
                        dlg.cbo支払(1).SelectedIndex = 3            ' 売掛
                        dlg.txt金額(1).Text = "248"
                        decChange = dlg.fnc釣銭()
                        dlg.sub決定()
                    End Sub)
            End Sub,
            Sub(dlgPro)
                gintTrackingProCD = 2
                dlgPro.Close()
            End Sub)

        Assert.Equal("68", strTax)                          ' 10% of 750 less the 70 discount
        Assert.Equal(100D, decChange)                       ' 600 + 248 against 748
        Dim dtbT = TestForm.Query("SELECT DKUBN, DATA1, DATA3, DATA6 FROM URTZT WHERE DENP = 507 AND DELDATE = 0 ORDER BY GYO")
        ' 750 − 70 = 680, plus 68 tax, is 748; the discount itself is stored as −70 in DATA6.
        Assert.Equal(748D, CDec(dtbT.Rows(0)("DATA3")))
        Assert.Equal(-70D, CDec(dtbT.Rows(0)("DATA6")))
        Assert.Equal({1, 3, 81}, dtbT.Rows.Cast(Of DataRow)().Skip(1).Take(3).Select(Function(r) CInt(r("DKUBN"))).ToArray())
        Assert.Equal(500D, CDec(dtbT.Rows(1)("DATA1")))     ' the cash less the change
        Assert.Equal(248D, CDec(dtbT.Rows(2)("DATA1")))
        Assert.Equal(2D, CDec(dtbT.Rows(3)("DATA1")))       ' the promotion picked
        ' The 70 is also spread over the lines' SKEIANBN.
        Assert.Equal(70D, CDec(TestForm.Query("SELECT SUM(SKEIANBN) FROM URTZM WHERE DENP = 507 AND DELDATE = 0").Rows(0)(0)))
    End Sub

    <Fact>
    Public Sub 会計_担当者が空でもセット商品を構成品に分けて登録する()
        TestForm.Header(frm, 1, 1, 0, 20261210, 514)
        TestForm.Cell(frm, 0, "JAN", "4901234567924")      ' a set of two products
        ' The staff box is emptied after the line is entered; F5 followed by sub決定 must still
        ' register.
        frm.txtTanto.Text = ""

        TestForm.Dialog(Of frmTrackingPro)(Sub() TestForm.Dialog(Of frmH0501MT_会計)(Sub() TestForm.Key(frm, 5), Sub(dlg) dlg.sub決定()),
                                           Sub(dlgPro) dlgPro.Close())

        ' The set registers as two component lines, which are told apart by BGYO > 0.
        Assert.Equal(2, TestForm.Query("SELECT * FROM URTZM WHERE DENP = 514 AND BGYO > 0 AND DELDATE = 0").Rows.Count)
    End Sub

    <Fact>
    Public Sub 設定_納品書印刷の既定値とタブストップを保存して画面に反映する()
        ' The screen's settings file is kept here and written back in Finally, because the dialog
        ' saves into it.
        Dim strFile As String = gstrAPL_PATH & "\INI\H0501MT_売上入力.xml"
        Dim strSaved As String = IO.File.ReadAllText(strFile)
        Try
            TestForm.Dialog(Of frmH0501MT_設定)(Sub() TestForm.Key(frm, 17),
                Sub(dlg)
                    dlg.dgv項目.Rows(1).Cells(6).Value = "False"     ' 納品書印刷: not checked
                    dlg.dgv項目.Rows(6).Cells(4).Value = 0           ' 備考: Enter passes it by
                    dlg.cboカーソル移動順.SelectedIndex = 1          ' by 順番: 店舗, 区分, 納品書印刷
                    ' Rows 2, 0 and 1 get cursor order 1, 2 and 3.
                    dlg.dgv項目.Rows(2).Cells(3).Value = 1
                    dlg.dgv項目.Rows(0).Cells(3).Value = 2
                    dlg.dgv項目.Rows(1).Cells(3).Value = 3
                    ' sub保存 writes the file and applies the change to the open screen at once, as
                    ' the asserts below check without reopening.
                    dlg.sub保存()
                End Sub)

            Dim strXml As String = IO.File.ReadAllText(strFile)
            Assert.Contains("<Xml納品書印刷>納品書印刷,0000,0001,0003,0001,00002,   False,", strXml)
            Assert.Contains("<Xml備考>備考,0000,0000,0007,0000,", strXml)
            Assert.False(frm.chkPrint.Checked)
            Assert.False(frm.txtBiko.TabStop)
            ' The first control in the new order takes the focus.
            Assert.Same(frm.txtTenpo, frm.ActiveControl)
            frm.SelectNextControl(frm.cboKUBUN, True, True, True, True)
            Assert.Same(frm.chkPrint, frm.ActiveControl)        ' its group takes its place
            ' The return-source date follows txtRegi directly in the tab order.
            Assert.Equal(frm.txtRegi.TabIndex + 1, frm.txt返品元伝票日付.TabIndex)

            ' A second screen reads the saved file at start-up; TestDb.Open returns at once
            ' because the connection is already open.
            Dim frmRestart As frmH0501MT = TestForm.Open()
            Try
                Assert.False(frmRestart.txtBiko.TabStop)
                Assert.True(frmRestart.txtTenpo.TabIndex < frmRestart.cboKUBUN.TabIndex)
            Finally
                TestForm.Close(frmRestart)
            End Try
        Finally
            IO.File.WriteAllText(strFile, strSaved)
        End Try
    End Sub

    ''' <summary>Shift+F1: picks the staff (the search reopened after a refusal is closed) and
    ''' answers the password dialog; returns the messages shown.</summary>
    Private Function fnc担当者変更(lngTanto As Long, answer As Action(Of cls共通.mFrmPassWord)) As List(Of String)
        ' Counts openings of the staff search: the first one picks the code with OK, and any later
        ' one, reopened after a refused password, is cancelled with no pick.
        Dim intPick As Integer = 0
        ' Messages is outermost, so every message box shown during the pick and the password is
        ' answered and its text returned; key 13 is Shift+F1.
        Return TestForm.Messages(
            Sub() TestForm.Dialog(Of cls共通.mFrmPassWord)(
                Sub()
                    TestForm.Dialog(Of frmMASTER_GET.mfrmMASTER_GET)(Sub() TestForm.Key(frm, 13),
                        Sub(dlg)
                            intPick += 1
                            dlg.mblnOutFlag = (intPick = 1)
                            dlg.mlngOutCD = lngTanto
                            dlg.DialogResult = If(intPick = 1, DialogResult.OK, DialogResult.Cancel)
                        End Sub)
                End Sub, answer))
    End Function

    <Fact>
    Public Sub 担当者変更_パスワードを確かめて担当者を替える()
        fnc担当者変更(1002, Sub(dlgPass)
                            ' 1234 is the same password the delete test types.
                            dlgPass.mintPassWord = 1234
                            dlgPass.DialogResult = DialogResult.OK
                        End Sub)

        Assert.Equal("1002", frm.CntHP.mcntHP_NAME(8))
        Assert.Equal("田中 花子", frm.CntHP.mcntHP_NAME(9))
        Assert.Equal(1002L, glngIni担当者)

        ' No answer is given, so this change back is expected to open no password dialog.
        fnc担当者変更(1001, Nothing)
        Assert.Equal(1001L, glngIni担当者)

        ' closed without Enter: the password typed last time does not count
        Dim lstMsg = fnc担当者変更(1002, Sub(dlgPass) dlgPass.Close())
        Assert.Contains("パスワードが違います。担当者入力できません", lstMsg)
        Assert.Equal(1001L, glngIni担当者)
    End Sub

    <Fact>
    Public Sub 終了_担当者とレベルを設定ファイルに書き戻す()
        ' F1 ends the screen, which writes these two globals into the settings file; Dispose later
        ' restores the file.
        glngIni担当者 = 1002
        gintIni担当Level = 1
        TestForm.Key(frm, 1)

        Assert.False(frm.Visible)
        Dim strXml As String = IO.File.ReadAllText(gstrAPL_PATH & "\INI\初期設定.xml")
        Assert.Contains("<Xml担当者>1002</Xml担当者>", strXml)
        Assert.Contains("<Xml担当Level>1</Xml担当Level>", strXml)
    End Sub

    <Fact>
    Public Sub 中止_入力中の伝票を消してヘッダーに戻る()
        TestForm.Header(frm, 1, 1, 1001, 20261210, 508)
        TestForm.Cell(frm, 0, "JAN", "4901234567900")

        TestForm.Key(frm, 3)

        ' F3 empties the grid and the totals and clears the customer box, leaving at most zeros in
        ' it.
        Assert.Equal(0, frm.mrsMeisai.RowCount)
        Assert.Equal("0", frm.lblTotal.Text)
        Assert.Equal("", frm.txt顧客.Text.Trim("0"c))
    End Sub

    <Fact>
    Public Sub 検索_店舗の検索とEOSコードからJANを入れる()
        TestForm.Dialog(Of frmMASTER_GET.mfrmMASTER_GET)(
            Sub() TestForm.Run(frm, "txtTenpo_KeyDown", frm.txtTenpo, New KeyEventArgs(Keys.Home)),
            Sub(dlg)
                ' Home in the store box opens the store search, whose list holds the test
                ' database's two stores.
                Assert.Equal(2, CType(dlg.Controls.OfType(Of DataGridView)().First().DataSource, DataView).Count)
                dlg.mblnOutFlag = True
                dlg.mlngOutCD = 2
                dlg.mstrOutNM = "駅前店"
                dlg.DialogResult = DialogResult.OK
            End Sub)
        Assert.Equal("2", frm.txtTenpo.Text)
        Assert.Equal("駅前店", frm.lblTenpoNM.Text)

        TestForm.Header(frm, 1, 2, 0, 20261210, 509)
        frm.mrsMeisai.CurrentCellPosition = New GrapeCity.Win.MultiRow.CellPosition(0, "JAN")
        frm.mrsMeisai.EditingControl.Text = "1234"
        ' The + key in the product cell takes 1234 as an EOS code, fills the line with that
        ' product and notes the code in the EOS cell.
        TestForm.Run(frm, "EditingControl_KeyDown", frm.mrsMeisai.EditingControl, New KeyEventArgs(Keys.Add))

        Assert.Equal("ボールペン", frm.mrsMeisai(0, "JAN_NM").Value)
        Assert.Equal("EOSｺｰﾄﾞ: 1234", frm.mrsMeisai(0, "EOS").Value)
    End Sub

    <Fact>
    Public Sub 商品売上履歴_明細の商品の売上を一覧する()
        TestForm.Header(frm, 1, 1, 0, 20261210, 510)
        TestForm.Cell(frm, 0, "JAN", "4901234567894")
        ' The grid's LostFocus handler is run directly because focus never leaves the grid here;
        ' key 19 is Shift+F7.
        TestForm.Run(frm, "mrsMeisai_LostFocus", frm.mrsMeisai, EventArgs.Empty)
        Dim intRows As Integer = -1
        TestForm.Dialog(Of Frm商品売上履歴.mFrm商品売上履歴)(Sub() TestForm.Key(frm, 19),
            Sub(dlg)
                intRows = CType(dlg.Controls.OfType(Of DataGridView)().First().DataSource, DataView).Count
                dlg.Close()
            End Sub)
        Assert.True(intRows >= 1)                          ' the seeded slip 1 sold it
    End Sub

    <Fact>
    Public Sub 顧客売上履歴_顧客の売上を一覧する()
        frm.txt顧客.Text = "1002"
        frm.txtTenpo.Text = ""                             ' the store box being retyped
        Dim intRows As Integer = -1
        ' Key 20 is Shift+F8; the history must be found while the store box is empty.
        TestForm.Dialog(Of Frm顧客売上履歴.mFrm顧客売上履歴)(Sub() TestForm.Key(frm, 20),
            Sub(dlg)
                intRows = CType(dlg.Controls.OfType(Of DataGridView)().First().DataSource, DataView).Count
                dlg.Close()
            End Sub)
        Assert.True(intRows >= 1)                          ' the seeded return of slip 3
    End Sub

    <Fact>
    Public Sub 商品緊急登録_新しい商品を登録して明細に入れる()
        TestForm.Header(frm, 1, 1, 0, 20261210, 511)
        frm.mrsMeisai.CurrentCellPosition = New GrapeCity.Win.MultiRow.CellPosition(0, "JAN")
        TestForm.Run(frm, "frmH0501MT_KeyDown", frm, New KeyEventArgs(Keys.ShiftKey))     ' Shift+F9
        TestForm.Dialog(Of Frm商品緊急登録.Frm商品緊急登録)(Sub() TestForm.Key(frm, 21),
            Sub(dlg)
                ' Text boxes 1, 2 and 3 take the name, department and price, and the first button
                ' saves the product.
                Dim txt = dlg.Controls.OfType(Of TextBox)().ToList()
                txt(1).Text = "緊急の商品"
                txt(2).Text = "20"
                txt(3).Text = "500"
                dlg.Controls.OfType(Of Button)().First().PerformClick()
            End Sub)

        Dim dtb = TestForm.Query("SELECT CD, UKINS FROM SYOHN WHERE NM = '緊急の商品'")
        Assert.Equal(1, dtb.Rows.Count)
        ' The tax-included price 550 is 500 plus 10%.
        Assert.Equal(550D, CDec(dtb.Rows(0)("UKINS")))
        Assert.Equal(CLng(dtb.Rows(0)("CD")), gudtMeisai(1).lngJAN)
        Assert.Equal("KOSU", frm.mrsMeisai.CurrentCell.Name)
        Assert.Equal("緊急の商品", frm.mrsMeisai(0, "JAN_NM").Value)     ' the line reads the new product
        Assert.Equal(20, gudtMeisai(1).intBUMON)
        Assert.Equal("500", frm.mrsMeisai(0, "HKIN").DisplayText)

        TestForm.Cell(frm, 0, "KOSU", "2")
        Assert.Equal("2", frm.lblTkosu.Text)
        ' 2 × 500 = 1,000.
        Assert.Equal("1,000", frm.lblTURkei.Text)
    End Sub

End Class
