''' <summary>
''' The depreciation rules of the input screen, processing year 2025/4/1-2026/3/31. Expected figures are
''' worked by hand from the statutory rules and the M_償却率 rates.
''' </summary>
Public Class CalcTests
    Implements IDisposable

    Public Sub New()
        OpenAssetDb()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        CloseDb()
    End Sub

    <Fact>
    Public Sub OldAndNewStraightLine()
        ' 旧定額法: (1,000,000 - 10% residual) x 0.100 = 90,000
        Assert.Equal("90,000", NewAsset(1, "10", "1,000,000", #4/1/2015#, "460,000", 1).txtSyoukyaku.Text)
        ' 定額法: 1,000,000 x 0.100 = 100,000
        Assert.Equal("100,000", NewAsset(3, "10", "1,000,000", #4/1/2015#, "460,000").txtSyoukyaku.Text)
    End Sub

    <Fact>
    Public Sub DecliningBalance250SwitchesToRevisedRate()
        ' Life 10: rate 0.25, revised 0.334, guarantee 1,000,000 x 0.04448 = 44,480. Year 8 (2018/4 on):
        ' 133,485 x 0.25 = 33,371 < 44,480, so 133,485 x 0.334 = 44,583.99 -> 44,583
        Assert.Equal("44,583", NewAsset(4, "10", "1,000,000", #4/1/2018#, "133,485").txtSyoukyaku.Text)
    End Sub

    <Fact>
    Public Sub DecliningBalance200SwitchesToRevisedRate()
        ' Life 10: rate 0.2, revised 0.25, guarantee 65,520. Year 7 (2019/4 on): 262,144 x 0.2 = 52,428.8
        ' < 65,520, so 262,144 x 0.25 = 65,536
        Assert.Equal("65,536", NewAsset(5, "10", "1,000,000", #4/1/2019#, "262,144").txtSyoukyaku.Text)
    End Sub

    <Fact>
    Public Sub ByRateOrByLife()
        ' 定額法 life 6: by the rate 1,200,000 x 0.167 = 200,400; by the life 1,200,000 / 6 = 200,000
        Dim f = NewAsset(3, "6", "1,200,000", #4/1/2020#, "600,000")
        Assert.Equal("200,400", f.txtSyoukyaku.Text)
        f._optWay_1.Checked = True
        Assert.Equal("200,000", f.txtSyoukyaku.Text)
    End Sub

    <Fact>
    Public Sub PartYearFromStartOfUse()
        ' Acquired 2025/6/1, June to March is 10 months (100,000);
        ' in use from 2025/12/10 it is December to March, 4 months: 120,000 x 4 / 12
        Dim f = NewAsset(3, "10", "1,200,000", #6/1/2025#)
        Assert.Equal("100,000", f.txtSyoukyaku.Text)
        f.txtKyouyouYear.Text = "2025"
        f.txtKyouyouMonth.Text = "12"
        Type(f.txtKyouyouDay, "10")
        Assert.Equal("40,000", f.txtSyoukyaku.Text)
        Assert.Equal("120,000", f.TextBoxSyoukyakuYear.Text)
    End Sub

    <Fact>
    Public Sub SubsidyShare()
        ' 100,000 of depreciation on a cost of 1,000,000 with 400,000 subsidy: 40,000 of it is subsidy
        Dim f = NewAsset(3, "10", "1,000,000", #4/1/2020#, "500,000")
        Type(f.txtHojyoKisyuZan, "200,000")
        Type(f.txtSupport, "400,000")
        Assert.Equal("100,000", f.txtSyoukyaku.Text)
        Assert.Equal("40,000", f.txtHojyoSyoukyaku.Text)
    End Sub

    <Fact>
    Public Sub H19FiveYearEqual()
        ' 旧定額法 at the 95% limit: (1,000,020 x 5% - 1) / 5 = (50,001 - 1) / 5 = 10,000 a year
        Dim f = NewAsset(1, "10", "1,000,020", #4/1/1998#, "50,001", 1)
        Assert.True(f.chk5Kintou.Enabled)
        f.chk5Kintou.CheckState = CheckState.Checked
        Assert.Equal("10,000", f.txtSyoukyaku.Text)
        SetComboBox(f.cmbMethod, 3)
        Assert.False(f.chk5Kintou.Enabled Or f.chk5Kintou.Checked)
        ' 旧定率法 life 2 (0.684) from 700,000: 478,800 keeps it above 50,000, so 650,000 capped at
        ' 1,000,000 x 0.9 x 0.684 = 615,600
        f = NewAsset(2, "2", "1,000,000", #4/1/2005#, "700,000", 1)
        f.chk5Kintou.CheckState = CheckState.Checked
        Assert.Equal("615,600", f.txtSyoukyaku.Text)
    End Sub

    <Fact>
    Public Sub NonDepreciableTypeAfterFiveYearEqualIsNotWrittenOff()
        Dim f = NewAsset(1, "10", "1,000,020", #4/1/1998#, "50,001", 1)
        f.chk5Kintou.CheckState = CheckState.Checked
        f.comEntery.PerformClick()
        Type(f.txtKamokuCode, "7")
        Type(f.txtName, "土地")
        f.txtYear.Text = "2020"
        SetComboBox(f.cmbType, 2)
        Type(f.txtGetPrice, "10,000,000")
        f.comEntery.PerformClick()
        Assert.Equal("10000000|0", Scalar("SELECT 期首残高 || '|' || 当期償却費 FROM M_資産 WHERE 名称 = '土地'"))
    End Sub

    <Fact>
    Public Sub OneYenResidual()
        ' 定額法 life 5, year 5: the last 200,000 is written down to 1 yen
        Assert.Equal("199,999", NewAsset(3, "5", "1,000,000", #4/1/2021#, "200,000").txtSyoukyaku.Text)
    End Sub

    <Fact>
    Public Sub OneYenPerUnitAfterResidualReached()
        ' 旧定額法 life 10: 90,000 a year against an opening 90,000 for 3 units leaves 3 yen
        Dim f = NewAsset(1, "10", "1,000,000", #4/1/2005#, "90,000", 1)
        Type(f.txtQty, "3")
        f.CheckBoxZanzon.Checked = True
        Type(f.txtLife, "10")
        Assert.Equal("89,997", f.txtSyoukyaku.Text)
    End Sub

    <Fact>
    Public Sub OneYenResidualYearlyAmount()
        Dim flag As Boolean
        ' 定額法 life 10: 100,000 a year; 250% 定率法 life 10: 500,000 x 0.25; the last 50,000 down to 1 yen
        Assert.Equal(100000D, Zanzon_1Yen_GenkaSyori(500000, 1, 1000000, 10, 0, 0, 3, flag))
        Assert.Equal(125000D, Zanzon_1Yen_GenkaSyori(500000, 1, 1000000, 10, 0, 0, 4, flag))
        Assert.Equal(49999D, Zanzon_1Yen_GenkaSyori(50000, 1, 1000000, 10, 0, 0, 3, flag))
    End Sub

    <Fact>
    Public Sub RootsAndRounding()
        Assert.Equal({"2", "111", "1.41", "0.02"}, {PolyRoot("4", 2), PolyRoot("12345", 2), PolyRoot("2", 2, 3), PolyRoot("0.0004", 2, 3)})
        ' The tenths digit decides: even rounds down, odd rounds up
        Assert.Equal({12.0, 13.0}, {Round2Down1Up(12.4, 0), Round2Down1Up(12.3, 0)})
    End Sub

    <Fact>
    Public Sub ManualSettingKeepsTypedAmount()
        Dim f = NewAsset(3, "10", "1,000,000", #4/1/2020#, "500,000")
        Assert.False(f.txtSyoukyaku.Enabled)
        f.chkManualSet.CheckState = CheckState.Checked
        Type(f.txtSyoukyaku, "12345")
        Type(f.txtLife, "5")
        Assert.Equal("12,345", f.txtSyoukyaku.Text)
        f.comEntery.PerformClick()
        Assert.Equal(12345D, Scalar("SELECT 当期償却費 FROM M_資産"))
        Assert.True(CBool(Scalar("SELECT 手動設定 FROM M_資産")))
    End Sub

End Class
