Imports System.IO

''' <summary>伝票作成 from the main menu, writing into a copy of the accounting DB stand-in.</summary>
Public Class VoucherTests
    Implements IDisposable

    ''' <summary>
    ''' Kept after OpenDenSet so a test can check the main window and open the screen again from its
    ''' menu once the first one is closed.
    ''' </summary>
    Private _main As MDIFormMain

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Closes the database that OpenDenSet opened for this test through OpenNewDb.
        CloseDb()
    End Sub

    ''' <summary>FY2024 (April to March) with two accounts of 本部 holding assets, and the screen opened from the menu.</summary>
    Private Function OpenDenSet(ByVal connect As Boolean) As frmDen_Set
        OpenNewDb()
        ' Vouchers go into a copy of DB_KAIKEI.mdb beside the test database, so writes land in the
        ' copy and not in the file in the base directory.
        ZaimuData = Path.Combine(Path.GetDirectoryName(mdbName), "DB_KAIKEI.mdb")
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "DB_KAIKEI.mdb"), ZaimuData)
        ' connect.ToString yields True or False for 財務連結, which decides whether 伝票作成 may write at
        ' all (see NothingIsWrittenWithoutTheAccountingDb).
        Exec("UPDATE M_基本情報 SET 処理年度 = 2024, 財務連結 = " & connect.ToString)
        Exec("INSERT INTO M_区分 (Code, 区分名) VALUES (1, '本部'), (2, '特養')")
        Exec("INSERT INTO M_科目 (Code, 資産コード, 区分, 名称コード, 表示名称, 償却種類, 使用) VALUES (10, 2, 1, 1, '建物', 0, TRUE), (20, 2, 1, 2, '器具及び備品', 0, TRUE)")
        ' 財務コード設定 keeps the codes under 経理区分 0; the rows of 本部 itself are blank.
        Exec("INSERT INTO M_区分情報 (経理区分, 科目Code, 財務コード, 財務科目コード) VALUES (0, 10, 120200, 1220), (0, 20, 120600, 1260), (1, 10, 0, 0), (1, 20, 0, 0)")
        ' Asset 5 is under 区分 2 (特養), so only assets 1 to 4 can enter the 本部 vouchers.
        Exec("INSERT INTO M_資産 (Code, 科目コード, 経理区分, 名称, 取得年月日, 当期償却費, 補助金当期償却費) VALUES " &
             "(1, 10, 1, '本館', #2020/04/01#, 300000, 100001), (2, 10, 1, '倉庫', #2023/05/01#, 120005, 0), " &
             "(3, 20, 1, '厨房機器', #2024/10/15#, 60000, 30000), (4, 20, 1, '旧洗濯機', #2020/04/01#, 9000, 0), (5, 20, 2, '車椅子', #2020/04/01#, 12000, 0)")
        Exec("INSERT INTO M_増減履歴 (資産コード, 減少処理日, 減少事由コード) VALUES (4, #2024/06/30#, 1)")
        SetKihon()
        ' Seeds the remembered month as 5, which is why the screen opens on 5月.
        PutiniFile(SEC_DENPYO, KEY_MONTH, "5")
        _main = ShowMainForm()
        ' Clicking menu item 2 opens the screen as an MDI child, and DoEvents lets it finish
        ' loading before Single requires exactly one such child.
        _main._comMenu_2.PerformClick()
        Application.DoEvents()
        Return _main.MdiChildren.OfType(Of frmDen_Set).Single
    End Function

    ''' <summary>
    ''' Reads every T_伝票 row as comma-separated fields joined by |, giving an empty string when the
    ''' table has no rows and group_concat returns NULL.
    ''' </summary>
    Private Shared Function Vouchers() As String
        Dim c As New ADODB.Connection
        Dim rs As New ADODB.Recordset
        c.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ZaimuData)
        rs.Open("SELECT group_concat(事業区分 || ',' || 伝票日付 || ',' || 借方固定コード || ',' || 借方科目コード || ',' || 貸方固定コード || ',' || 貸方科目コード || ',' || 金額 || ',' || 摘要, '|') FROM T_伝票", c)
        Try
            Return If(IsDBNull(rs.Fields(0).Value), "", rs.Fields(0).Value)
        Finally
            ' Closing in Finally releases the accounting file even when reading the value throws.
            rs.Close()
            c.Close()
        End Try
    End Function

    <Fact>
    Public Sub MonthVouchersAreWrittenPerAccount()
        Dim f = OpenDenSet(True)
        Assert.Equal("本部", f.cmbKeirikubun.Text)
        Assert.Equal("5月", f.cmbMonth.Text)
        ' Index 6 gives 10月, as the message and the voucher dates below confirm.
        f.cmbMonth.SelectedIndex = 6
        Using answers As New MsgBoxAnswers("OK")
            f.comCreate.PerformClick()
            ' Four vouchers, one for depreciation and one for the subsidy on each of the two
            ' accounts, all dated 2024-10-31, the month's last day. Their credit codes 120200/1220
            ' and 120600/1260 come from the 経理区分 0 rows, not the blank 本部 rows.
            Assert.Equal({"伝票作成:10月分の伝票を4件作成しました。"}, answers.Shown)
        End Using
        ' 建物: 300,000 / 12 = 25,000 and 120,005 / 12 → 10,000; subsidy 100,001 / 12 → 8,333.
        ' 器具及び備品: bought in October, so 60,000 and 30,000 over October to March; the one disposed of in June is out.
        Assert.Equal("1,2024-10-31,690200,6930,120200,1220,35000,建物 10月分|1,2024-10-31,130100,2053,690300,6940,8333,建物 10月分|" &
                     "1,2024-10-31,690200,6930,120600,1260,10000,器具及び備品 10月分|1,2024-10-31,130100,2053,690300,6940,5000,器具及び備品 10月分", Vouchers())
        ' Closing must give the main window's buttons back, and reopening then starts on 10月, the
        ' month just created, rather than the 5 seeded in the settings.
        f.comClose.PerformClick()
        Assert.True(_main.PanelBottuns.Enabled)
        _main._comMenu_2.PerformClick()
        Application.DoEvents()
        Assert.Equal("10月", _main.MdiChildren.OfType(Of frmDen_Set).Single.cmbMonth.Text)
    End Sub

    <Fact>
    Public Sub NothingIsWrittenWithoutTheAccountingDb()
        Dim f = OpenDenSet(False)
        Using answers As New MsgBoxAnswers("OK")
            ' With 財務連結 False, creation stops with a message and T_伝票 in the copied file stays
            ' empty.
            f.comCreate.PerformClick()
            Assert.StartsWith("伝票作成:財務システムと連結していません。", answers.Shown.Single)
        End Using
        Assert.Equal("", Vouchers())
        ' ConnectZaimu and ZaimuData are set directly with the screen still open: connected, but
        ' with the accounting file path pointing into a KAIKEI folder that does not exist.
        ConnectZaimu = True
        ZaimuData = Path.Combine(Path.GetDirectoryName(mdbName), "KAIKEI", "DB_KAIKEI.mdb")
        Using answers As New MsgBoxAnswers("OK")
            f.comCreate.PerformClick()
            Assert.StartsWith("伝票作成:財務データが見つかりませんでした。", answers.Shown.Single)
        End Using
        ' The missing file is reported, not created.
        Assert.False(File.Exists(ZaimuData))
    End Sub
End Class
