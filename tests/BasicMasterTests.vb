''' <summary>
''' Drives the basic information, depreciation rate and 区分 master screens as MDI children of the
''' main form. Each save must both write its database row and refresh the globals, menus or title
''' that depend on it. There is no constructor: each test opens a new database and shows the main
''' form itself, and Dispose closes the database. OpenScreen sets MdiParent to MDIForm, so it must
''' run after ShowMainForm.
''' </summary>
Public Class BasicMasterTests
    Implements IDisposable

    Public Sub Dispose() Implements IDisposable.Dispose
        CloseDb()
    End Sub

    ''' <summary>Opens a master screen the way frmSubMenu does.</summary>
    Private Shared Function OpenScreen(Of T As {Form, New})() As T
        ' The New constraint lets one helper construct whichever master form type is asked for.
        Dim f As New T
        f.MdiParent = MDIForm
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    <Fact>
    Public Sub BasicRowSavedAndGlobalsTitleFollow()
        OpenNewDb()
        Dim m = ShowMainForm()
        Dim f = OpenScreen(Of frmMas_Basic)()
        f.txtCoName.Text = "社会福祉法人みどり会"
        f.txtBranchName.Text = "みどり園"
        f.txtOperateYear.Text = "2019"
        SetComboBox(f.cmbYearMode, 0)
        SetComboBox(f.cmbUseLifeYear, 1)
        SetComboBox(f.cmbRound, 1)
        SetComboBox(f.cmbSubsidy, 2)
        ' The save writes M_基本情報 row 1 and reloads CoName, OperateYear, YearInputMode and the Calc
        ' settings from the chosen combo indexes.
        f.comEntery.PerformClick()
        Assert.Equal("みどり園", Scalar("SELECT 施設名 FROM M_基本情報 WHERE Code = 1"))
        Assert.Equal(2, CInt(Scalar("SELECT 補助金計算式 FROM M_基本情報 WHERE Code = 1")))
        Assert.Equal("社会福祉法人みどり会", CoName)
        Assert.Equal(2019, OperateYear)
        Assert.Equal(0, YearInputMode)
        Assert.Equal(1, Calc.UseLifeYear)
        Assert.Equal(1, Calc.Round)
        Assert.Equal(2, Calc.Subsidy)
        ' Year mode index 0 gives YearInputMode 0, so the title shows the Western year 2019.
        Assert.Equal("減価償却管理システム　処理年度 2019年", m.lblTitle.Text)
        Assert.True(m.PanelShisetuName.Visible)
        Assert.Equal("施設名：【みどり園】", m.LabelShisetuName.Text)
        ' A successful save closes the screen and leaves the sub-menu visible again.
        Assert.True(f.IsDisposed)
        Assert.True(Application.OpenForms.OfType(Of frmSubMenu).Single.Visible)
    End Sub

    <Fact>
    Public Sub RateCorrectedAndSetRateFollows()
        OpenNewDb()
        ShowMainForm()
        Dim f = OpenScreen(Of frmMas_Rate)()
        ' Rows 0 and 1 are captions, so life 10 is row 10; column 7 is 定率法200 償却率.
        f.MSFlexGrid1.Row = 10
        f.MSFlexGrid1.Col = 7
        ' Choosing a cell loads that row's life and the selected column's rate into the edit
        ' boxes.
        Assert.Equal("10", f.lblLifeYear.Text)
        Assert.Equal("0.200", f.txtRate.Text)
        f.txtRate.Text = "0.21"
        f.comEntery.PerformClick()
        ' Only the life-10 row changes: FixedRateNew2012 returns the new 0.21 for life 10, while
        ' life 11 keeps 0.182.
        Assert.Equal(0.21, CDbl(Scalar("SELECT 新定率H24（償却率） FROM M_償却率 WHERE 耐用年数 = 10")))
        Assert.Equal(0.21, FixedRateNew2012(10))
        Assert.Equal(0.182, FixedRateNew2012(11))
        ' The grid cell is rewritten with the saved rate at three decimals.
        Assert.Equal("0.210", f.MSFlexGrid1.get_TextMatrix(10, 7))
    End Sub

    <Fact>
    Public Sub KubunAddedRenamedDeletedAndMenuFollows()
        OpenNewDb()
        Dim m = ShowMainForm()
        Dim f = OpenScreen(Of frmMas_Kubun)()
        ' Two adds in a row get codes 1 and 2 in that order, which the next query relies on.
        For Each Name As String In {"本部", "保育所"}
            f.comAddNew.PerformClick()
            f.txtKubunName.Text = Name
            f.comEntery.PerformClick()
        Next
        Assert.Equal("保育所", Scalar("SELECT 区分名 FROM M_区分 WHERE Code = 2"))
        ' MainFormActive refreshes the menu. The asset menu item is enabled only while at least
        ' one 区分 exists.
        MainFormActive()
        Assert.True(m._comMenu_0.Enabled)

        ' Selecting row 1 loads 区分 1, so the next entry updates it instead of inserting a new one.
        f.MSFlexGrid1.Row = 1
        f.txtKubunName.Text = "本部事務局"
        f.comEntery.PerformClick()
        Assert.Equal("本部事務局", Scalar("SELECT 区分名 FROM M_区分 WHERE Code = 1"))
        Assert.Equal("本部事務局", f.MSFlexGrid1.get_TextMatrix(1, 1))

        ' Rows in two other tables refer to 区分 1. After the deletes, both must have been removed
        ' with it.
        Exec("INSERT INTO M_区分情報 (経理区分, 科目Code) VALUES (1, 1)")
        Exec("INSERT INTO M_拠点区分明細 (拠点ID, 区分ID) VALUES (1, 1)")
        ' The first delete removes row 1 and leaves one 区分. The second removes the last one, and
        ' the asset menu item turns off when the count reaches 0.
        For Each Left As Long In {1L, 0L}
            f.MSFlexGrid1.Row = 1
            Using New MsgBoxAnswers("Yes")
                f.comDelete.PerformClick()
            End Using
            Assert.Equal(Left, CLng(Scalar("SELECT COUNT(*) FROM M_区分")))
            MainFormActive()
            Assert.Equal(Left > 0, m._comMenu_0.Enabled)
        Next
        Assert.Equal(0L, CLng(Scalar("SELECT COUNT(*) FROM M_区分情報 WHERE 経理区分 = 1")))
        Assert.Equal(0L, CLng(Scalar("SELECT COUNT(*) FROM M_拠点区分明細 WHERE 区分ID = 1")))
    End Sub

    <Fact>
    Public Sub EmptyKubunNameRefused()
        OpenNewDb()
        ShowMainForm()
        Dim f = OpenScreen(Of frmMas_Kubun)()
        f.comAddNew.PerformClick()
        ' A name of only spaces is refused as empty.
        f.txtKubunName.Text = "  "
        Using a As New MsgBoxAnswers("OK")
            f.comEntery.PerformClick()
            Assert.Equal({"サービス区分登録:区分名を入力してください。"}, a.Shown)
        End Using
        Assert.Equal(0L, CLng(Scalar("SELECT COUNT(*) FROM M_区分")))
    End Sub
End Class
