Imports Xunit

Public Class modH0501MTTest

    <Fact>
    Public Sub subAdd売上合計_支払行を追加する()
        ReDim gudtGoukei(1)
        gudtGoukei(1).lngTANTO = 1001
        gudtGoukei(1).intKYKSO = 3
        gudtGoukei(1).intUTIME = 123456
        Dim udt As New T_取引行 With {.dec取引金額 = 5500D, .intCredit区分 = 2, .intCredit回数 = 1}

        subAdd売上合計(2, udt)

        Assert.Equal(3, gudtGoukei.Length)
        With gudtGoukei(2)
            Assert.Equal(2, .intGYO)
            Assert.Equal(2, .intDKUBN)
            Assert.Equal(1001L, .lngTANTO)
            Assert.Equal(3, .intKYKSO)
            Assert.Equal(123456, .intUTIME)
            Assert.Equal(5500D, .DecDATA1)
            Assert.Equal(2D, .DecDATA3)
            Assert.Equal(1D, .DecDATA4)
        End With
    End Sub

    <Fact>
    Public Sub Get返品元伝票日付_返品の元伝票日付を返す()
        TestDb.Open()

        Assert.Equal(20261201, Get返品元伝票日付(20261205, 2))
        Assert.Equal(0, Get返品元伝票日付(20261201, 1))
    End Sub

End Class
