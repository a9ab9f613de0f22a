''' <summary>
''' Checks what start-up leaves behind on a fresh database copy: one M_基本情報 row with Code 1, the
''' values HeadMonth, YearInputMode and Kaitei201204 take, sample rates, and a main-window title
''' built from OperateYear's era year. The second test expects menu buttons 0 and 3 disabled with no
''' M_区分 rows and enabled once a row exists and MainFormActive runs. It also expects DB to be
''' Nothing once the main window closes.
''' </summary>
Public Class StartTests
    Implements IDisposable

    Public Sub Dispose() Implements IDisposable.Dispose
        CloseDb()
    End Sub

    <Fact>
    Public Sub FreshDbGetsDefaultRowRatesAndTitle()
        OpenNewDb()
        Assert.Equal(1L, CLng(Scalar("SELECT COUNT(*) FROM M_基本情報 WHERE Code = 1")))
        Assert.Equal(4, HeadMonth)
        Assert.Equal(1, YearInputMode)
        Assert.True(Kaitei201204)
        Assert.Equal(0.1, FixedPrice(10))
        Assert.Equal(0.25, FixedRateNew(10))
        Assert.Equal(0.2, FixedRateNew2012(10))
        Assert.Equal(0.06552, FixedRateAssure2012(10))
        Assert.Equal(0.02, FixedRateNew2012(100))
        Dim f = ShowMainForm()
        Assert.Equal("減価償却管理システム　処理年度 " & Microsoft.VisualBasic.Compatibility.VB6.Support.Format(OperateYear & "/1/1", "ggge") & "年", f.lblTitle.Text)
        Assert.False(f.PanelShisetuName.Visible)
    End Sub

    <Fact>
    Public Sub MenuItemsFollowKubunRowsAndCloseEndsDb()
        OpenNewDb()
        Dim f = ShowMainForm()
        Assert.False(f._comMenu_0.Enabled)
        Assert.False(f._comMenu_3.Enabled)
        Assert.True(f._comMenu_4.Enabled)
        Exec("INSERT INTO M_区分 (Code, 区分名) VALUES (1, '本部')")
        MainFormActive()
        Assert.True(f._comMenu_0.Enabled)
        Assert.True(f._comMenu_3.Enabled)
        f.Close()
        Assert.Null(DB)
    End Sub
End Class
