Imports Xunit

Public Class modH0501MF_GetTest

    <Fact>
    Public Sub マスター読込_一覧表を満たす()
        TestDb.Open()
        Assert.Equal("", fncInitDB())

        ' fncInitDB must first return "" for success; each loader then fills its global table.
        subMF_Index_Get_Tenpo(Nothing)
        subMF_Index_Get_Tanto(Nothing)
        subMF_Index_Get_Bumon(Nothing)
        subMF_Index_Get_Kyakusou(Nothing)
        subMF_Index_Get_TANI(Nothing)

        ' Rows.Find looks rows up by primary key, and the staff key is a Long.
        Assert.Equal("駅前店", gdtbTENPO.Rows.Find(2)("NM"))
        Assert.Equal("田中 花子", gdtbTANTO.Rows.Find(1002L)("NM"))
        Assert.Equal("商品券", gdtbBUMON.Rows.Find(30)("NM"))
        Assert.Equal("法人", gdtbKYAKUSOU.Rows.Find(2)("NM"))
        Assert.Equal("冊", gdtbTANI.Rows.Find(3)("NM"))
    End Sub

End Class
