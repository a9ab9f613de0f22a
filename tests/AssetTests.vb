Imports Mode = GenkaSyoukyaku.frmInp_Input.enumOpenMode

''' <summary>The asset list and input screens: add, list, edit, delete (jobs J3-J5).</summary>
Public Class AssetTests
    Implements IDisposable

    ''' <summary>
    ''' Each test gets a fresh asset database from the constructor, and Dispose closes it. Because
    ''' xUnit builds a new class instance per test, no asset added in one test is seen by another.
    ''' </summary>
    Public Sub New()
        OpenAssetDb()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        CloseDb()
    End Sub

    ''' <summary>定額法 life 10, 1,200,000 acquired 2025/10/15: October to March, 120,000 x 6 / 12 = 60,000.</summary>
    Private Function AddPc() As frmInp_Input
        ' NewAsset types the life last, so 当期償却費 is already computed. Typing the name afterwards
        ' only renames the asset before comEntery saves it.
        Dim f = NewAsset(3, "10", "1,200,000", #10/15/2025#)
        Type(f.txtName, "パソコン")
        f.comEntery.PerformClick()
        Return f
    End Function

    ''' <summary>The 資産登録 menu item opens the list for the first 経理区分.</summary>
    Private Function OpenList() As frmInp_List
        ' The cast needs the menu click to leave an frmInp_List as ModuleShare.MdiChildForm.
        ' Otherwise CType throws and the list tests fail before any assertion.
        MDIForm._comMenu_0.PerformClick()
        Application.DoEvents()
        Return CType(ModuleShare.MdiChildForm, frmInp_List)
    End Function

    Private Function PcRow(ByVal list As frmInp_List) As Integer
        ' FindIndex gives -1 when no tab-joined row contains the name. The kubun switch and delete
        ' tests compare against -1 to show the asset is gone.
        Return GridLines(list).FindIndex(Function(l) l.Contains("パソコン"))
    End Function

    <Fact>
    Public Sub AddSavesAssetWithComputedDepreciation()
        Dim f = AddPc()
        Assert.Equal(60000D, Scalar("SELECT 当期償却費 FROM M_資産 WHERE 名称 = 'パソコン'"))
        ' Each query has no WHERE clause, so it relies on M_資産 holding only the asset just added.
        ' The values are Code 1 as the first asset, account 7, rate 0.1 for life 10, and 期首残高 0 as
        ' defaulted by NewAsset.
        Assert.Equal("1|7|1|3|10|0.1|1200000|0", String.Join("|", {"Code", "科目コード", "経理区分", "償却方法", "耐用年数", "償却率", "取得価額", "期首残高"}.Select(Function(c) Scalar("SELECT " & c & " FROM M_資産").ToString)))
        ' The form is cleared for the next asset.
        Assert.Equal("", f.txtName.Text)
        ' After saving, the form stays open and offers the next number: 00000001 was used, so
        ' 00000002 follows.
        Assert.Equal("00000002", f.txtNumber.Text)
    End Sub

    <Fact>
    Public Sub ListShowsAssetUnderItsAccountAndKubun()
        AddPc()
        Dim list = OpenList()
        Dim lines = GridLines(list)
        Dim row = PcRow(list)
        ' The row just above the asset is its account heading, code 7 with the name indented.
        ' Assets are listed beneath the sub-account they belong to.
        Assert.True(lines(row - 1).StartsWith("7" & vbTab & "　　事務機器"))
        ' The rate is shown with three decimals and the residual choice 4 as 1円. The last three
        ' columns are cost, opening balance and this year's 60,000.
        Assert.Equal({"", "　　　パソコン", "", "00000001", "2025/10/15", "1", "定額法", "10", "0.100", "1円", "", "1,200,000", "0", "60,000"}, lines(row).Split(CChar(vbTab)))
        ' Index 1 is the second 経理区分 (特養). The asset was saved under 経理区分 1, so it is no longer
        ' listed.
        list.cmbKeirikubun.SelectedIndex = 1
        Assert.Equal(-1, PcRow(list))
    End Sub

    <Fact>
    Public Sub EditFromListUpdatesAssetAndList()
        AddPc()
        Dim list = OpenList()
        list.MSFlexGrid1.Row = PcRow(list)
        ' The handler runs against the frmInp_Input opened by comEdit, before that click returns.
        ' It checks the loaded values, then saves a new cost.
        Using New OnDialog(Of frmInp_Input)(Sub(f, n)
                                   Assert.Equal("パソコン", f.txtName.Text)
                                   Assert.Equal("60,000", f.txtSyoukyaku.Text)
                                   Type(f.txtGetPrice, "2,400,000")
                                   f.comEntery.PerformClick()
                               End Sub)
            list.comEdit.PerformClick()
        End Using
        ' Doubling the cost doubles the charge: 2,400,000 x 0.1 x 6 / 12 = 120,000.
        Assert.Equal(120000D, Scalar("SELECT 当期償却費 FROM M_資産"))
        Assert.Equal(2400000D, Scalar("SELECT 取得価額 FROM M_資産"))
        Assert.EndsWith("2,400,000" & vbTab & "0" & vbTab & "120,000", GridLines(list)(PcRow(list)))
    End Sub

    <Fact>
    Public Sub DeleteRemovesAssetFromDbAndList()
        AddPc()
        Dim list = OpenList()
        list.MSFlexGrid1.Row = PcRow(list)
        ' "Yes" answers the delete confirmation, and Shown records each message text so the exact
        ' prompt can be checked.
        Using answers As New MsgBoxAnswers("Yes"), deleting As New OnDialog(Of frmInp_Input)(Sub(f, n) f.comDelete.PerformClick())
            list.comEdit.PerformClick()
            Assert.Equal({"資産登録:パソコン を削除します。よろしいですか？"}, answers.Shown)
        End Using
        Assert.Equal(0L, CLng(Scalar("SELECT COUNT(*) FROM M_資産")))
        Assert.Equal(-1, PcRow(list))
    End Sub

    <Fact>
    Public Sub DateBeyondProcessingYearIsRefused()
        ' 2026/4/1 is one day past the processing year's end (2026/3/31), so the save is refused
        ' and nothing is stored.
        Dim f = NewAsset(3, "10", "1,200,000", #4/1/2026#)
        Using answers As New MsgBoxAnswers("OK")
            f.comEntery.PerformClick()
            Assert.Equal({"資産登録:取得年月日が処理年度をこえています。"}, answers.Shown)
        End Using
        Assert.Equal(0L, CLng(Scalar("SELECT COUNT(*) FROM M_資産")))
    End Sub

    <Fact>
    Public Sub BlankOpeningBalanceAndTextPriceAreHandled()
        ' 250% 定率法 life 10 with no opening balance: from the cost, 1,200,000 x 0.25 x 6 / 12
        Dim f = NewAsset(4, "10", "1,200,000", #10/15/2025#)
        ' With 期首残高 blank, retyping the life recomputes from the cost instead of an opening
        ' balance.
        f.txtKisyuZan.Text = ""
        Type(f.txtLife, "10")
        Assert.Equal("150,000", f.txtSyoukyaku.Text)
        ' A non-numeric cost only surfaces at save time, as a refusal message.
        Type(f.txtGetPrice, "abc")
        Using answers As New MsgBoxAnswers("OK")
            f.comEntery.PerformClick()
            Assert.Equal({"資産登録:取得価額の値が不正です。"}, answers.Shown)
        End Using
        Type(f.txtGetPrice, "1,200,000")
        ' A blank 期首残高 is accepted for computing but refused when saving.
        f.txtKisyuZan.Text = ""
        Using answers As New MsgBoxAnswers("OK")
            f.comEntery.PerformClick()
            Assert.Equal({"資産登録:期首残高の値が不正です。"}, answers.Shown)
        End Using
        Assert.Equal(0L, CLng(Scalar("SELECT COUNT(*) FROM M_資産")))
    End Sub

End Class
