Imports Xunit

Public Class modH0501MTTest

    <Fact>
    Public Sub subAdd売上合計_支払行を追加する()
        ' ReDim (1) gives elements 0 and 1, so one added row makes the length 3.
        ReDim gudtGoukei(1)
        gudtGoukei(1).lngTANTO = 1001
        gudtGoukei(1).intKYKSO = 3
        gudtGoukei(1).intUTIME = 123456
        Dim udt As New T_取引行 With {.dec取引金額 = 5500D, .intCredit区分 = 2, .intCredit回数 = 1}

        ' The new row copies staff, customer group and time from element 1, and it takes its row
        ' number from the argument.
        subAdd売上合計(2, udt)

        Assert.Equal(3, gudtGoukei.Length)
        With gudtGoukei(2)
            Assert.Equal(2, .intGYO)
            Assert.Equal(2, .intDKUBN)
            Assert.Equal(1001L, .lngTANTO)
            Assert.Equal(3, .intKYKSO)
            Assert.Equal(123456, .intUTIME)
            ' The amount goes to DecDATA1, the credit type to DecDATA3 and the number of payments
            ' to DecDATA4.
            Assert.Equal(5500D, .DecDATA1)
            Assert.Equal(2D, .DecDATA3)
            Assert.Equal(1D, .DecDATA4)
        End With
    End Sub

    <Fact>
    Public Sub Get返品元伝票日付_返品の元伝票日付を返す()
        TestDb.Open()

        Assert.Equal(20261201, Get返品元伝票日付(20261205, 2))
        ' Slip 1 of 20261201 yields 0.
        Assert.Equal(0, Get返品元伝票日付(20261201, 1))
    End Sub

    <Fact>
    Public Sub fncInitDB_設定行を変数にする()
        TestDb.Open()

        Assert.Equal("", fncInitDB())

        Assert.Equal(4, gintPrintMode)
        Assert.Equal(1, gintFunc12)
        Assert.Equal("全現金", gstrFunc12Nm)
        Assert.Equal(20231201, gintLockDate)     ' 460/51 VALUE1 = 0: the system master's 20240101 less a month
        Assert.Equal(1, gintSyohnTenpoLock)
        Assert.True(gblnKMF売掛残)
        Assert.Equal("T1234567890123", InvoiceRegistrationNo)
        Assert.Equal(60D, gdec原価率初期値)
    End Sub

    <Fact>
    Public Sub fncCheck_Bara_セットの構成商品を確かめる()
        TestDb.Open()
        Assert.Equal("", fncInitDB())

        ' The first code has set rows; the second has none.
        Assert.Equal("", fncCheck_Bara(1, 4901234567924))
        Assert.Equal("セットマスターにバラ商品の登録がありません。", fncCheck_Bara(1, 4901234567900))

        Using cmd = gobjCommDB.mcnnMate.CreateCommand()
            ' The inserted part's JAN has no product row, which makes the other message appear.
            cmd.CommandText = "INSERT INTO SETMF (KAISYA, TENPO, CD, GYO, JAN, KOSU) VALUES (1, 0, 4901234567924, 3, 4900000000003, 1)"
            cmd.ExecuteNonQuery()
            Try
                Assert.Equal("商品マスターに該当バラ商品の登録がありません。", fncCheck_Bara(1, 4901234567924))
            Finally
                ' Deleting in Finally restores the shared database even when the assertion fails.
                cmd.CommandText = "DELETE FROM SETMF WHERE GYO = 3"
                cmd.ExecuteNonQuery()
            End Try
        End Using
    End Sub

End Class
