Imports Xunit

''' <summary>The jobs of the sales-slip screen, driven through the form.</summary>
Public Class frmH0501MTTest
    Implements IDisposable

    Private ReadOnly frm As frmH0501MT = TestForm.Open()

    Public Sub Dispose() Implements IDisposable.Dispose
        frm.Close()
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub 新規_商品行と部門行を登録し取消行は登録しない()
        TestForm.Header(frm, 1, 1, 1001, 20261210, 501)
        TestForm.Cell(frm, 0, "JAN", "4901234567900")
        TestForm.Cell(frm, 0, "KOSU", "3")
        TestForm.Cell(frm, 1, "JAN", "4901234567917")
        TestForm.Cell(frm, 2, "JAN", "")
        TestForm.Cell(frm, 2, "BUMON", "20")
        TestForm.Cell(frm, 2, "KOSU", "1")
        TestForm.Cell(frm, 2, "HKIN", "500")
        frm.mrsMeisai.CurrentCellPosition = New GrapeCity.Win.MultiRow.CellPosition(1, "chkDelete")
        TestForm.Run(frm, "mrsMeisai_CellContentClick", frm.mrsMeisai, New GrapeCity.Win.MultiRow.CellEventArgs(1, "chkDelete"))

        TestForm.Key(frm, 12)

        Dim dtbM = TestForm.Query("SELECT GYO, JAN, BUMON, KOSU, URKEI FROM URTZM WHERE DENP = 501 AND DELDATE = 0 ORDER BY GYO")
        Assert.Equal(2, dtbM.Rows.Count)
        Assert.Equal(4901234567900L, CLng(dtbM.Rows(0)("JAN")))
        Assert.Equal(3D, CDec(dtbM.Rows(0)("KOSU")))
        Assert.Equal(258D, CDec(dtbM.Rows(0)("URKEI")))          ' the customer's price 90 less 5% (4) = 86, times 3
        Assert.Equal(0L, CLng(dtbM.Rows(1)("JAN")))
        Assert.Equal(20, CInt(dtbM.Rows(1)("BUMON")))
        Assert.Equal(500D, CDec(dtbM.Rows(1)("URKEI")))
        Dim dtbT = TestForm.Query("SELECT DKUBN, DATA1, DATA3, DATA10 FROM URTZT WHERE DENP = 501 AND DELDATE = 0 ORDER BY GYO")
        Assert.Equal(0, CInt(dtbT.Rows(0)("DKUBN")))
        Assert.Equal(833D, CDec(dtbT.Rows(0)("DATA3")))          ' 758 and 10% tax 75
        Assert.Equal(1, CInt(dtbT.Rows(1)("DKUBN")))             ' 全現金
        Assert.Equal(833D, CDec(dtbT.Rows(1)("DATA1")))
    End Sub

End Class
