Imports System.IO

''' <summary>科目マスター, 財務コード設定, 伝票作成設定 and 拠点区分, driven through their forms.</summary>
Public Class AccountMasterTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new instance of the class for each test, so every test starts on a database
    ''' opened here and a main form shown here, and the forms opened below can use that main form as
    ''' their MDI parent.
    ''' </summary>
    Public Sub New()
        OpenNewDb()
        ShowMainForm()
    End Sub

    ''' <summary>
    ''' Runs after each test and closes the database the constructor opened, so the next test's
    ''' OpenNewDb starts from nothing.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        CloseDb()
    End Sub

    ''' <summary>
    ''' Runs the message loop every 20 ms until the condition holds or 5 seconds pass. A timeout
    ''' returns quietly, so the assertions that follow are what report a form that never got ready.
    ''' </summary>
    Private Shared Sub Pump(ByVal until As Func(Of Boolean))
        Dim sw = Stopwatch.StartNew
        While Not until() AndAlso sw.ElapsedMilliseconds < 5000
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
    End Sub

    ''' <summary>
    ''' The New constraint lets the form be built here. The form is shown as an MDI child, then one
    ''' DoEvents lets the work queued while it loads run before the test touches it.
    ''' </summary>
    Private Shared Function Open(Of T As {Form, New})() As T
        Dim f As New T With {.MdiParent = MDIForm}
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    ''' <summary>
    ''' Scans the rows from 1 to the last, comparing column 0 with the code exactly; -1 means the
    ''' code is not in the grid.
    ''' </summary>
    Private Shared Function RowOf(ByVal grid As AxMSFlexGridLib.AxMSFlexGrid, ByVal code As String) As Integer
        For r = 1 To grid.Rows - 1
            If grid.TextMatrix(r, 0) = code Then Return r
        Next
        Return -1
    End Function

    ''' <summary>What a mouse click or double-click on a grid row does: the row becomes current, then the event.</summary>
    Private Shared Sub ClickRow(ByVal grid As AxMSFlexGridLib.AxMSFlexGrid, ByVal row As Integer, Optional ByVal handler As String = "OnClick")
        ' Row is set first so that the handler reads the intended row. OnClick and OnDoubleClick
        ' are protected members of Control, so they are reached by reflection; the handler name
        ' must be one of them that takes EventArgs.
        grid.Row = row
        GetType(Control).GetMethod(handler, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(grid, {EventArgs.Empty})
    End Sub

    Private Shared Function Names(ByVal grid As AxMSFlexGridLib.AxMSFlexGrid) As String
        Return String.Join(",", Enumerable.Range(1, grid.Rows - 1).Select(Function(r) grid.TextMatrix(r, 1).Trim("　"c)))
    End Function

    Private Shared Sub AddAccount(ByVal f As frmMas_Kamoku, ByVal type As Integer, ByVal code As String, ByVal name As String)
        ' Cancel comes first so that each call starts from the form's cancelled state, not from
        ' what the previous call left open. Then the type is chosen before AddNew, and the entry
        ' is registered with cmbType index 0.
        f.comCancel.PerformClick()
        f.cmbShisanType.SelectedIndex = type
        f.comAddNew.PerformClick()
        f.txtCode.Text = code
        f.txtViewTitle.Text = name
        f.cmbType.SelectedIndex = 0
        f.comEntery.PerformClick()
    End Sub

    Private Shared Sub AddAccounts(ByVal ParamArray rows() As String)
        For Each r In rows
            ' Each argument is the raw VALUES list in the column order above. For example "12, 1,
            ' 2, 1, '本館', 10, 0, TRUE" is a 区分 2 row whose 集計先コード is account 10.
            Exec("INSERT INTO M_科目 (Code, 資産コード, 区分, 名称コード, 表示名称, 集計先コード, 償却種類, 使用) VALUES (" & r & ")")
        Next
    End Sub

    <Fact>
    Public Sub AccountsAndSubAccountAreAddedMovedEditedAndDeleted()
        Dim f = Open(Of frmMas_Kamoku)()
        AddAccount(f, 0, "10", "建物")
        AddAccount(f, 0, "11", "土地")
        AddAccount(f, 1, "20", "車輌運搬具")
        ' Each type heading is followed by its accounts in the order they were added: type 0 under
        ' 基本財産, type 1 under the second heading.
        Assert.Equal("基本財産,建物,土地,その他の固定資産(有形固定資産),車輌運搬具", Names(f.MSFlexGrid1))
        f.comCancel.PerformClick()
        ClickRow(f.MSFlexGrid1, RowOf(f.MSFlexGrid1, "10"))
        ' Answers the sub-account dialog that comAddChild opens. The check below expects the new
        ' row to be Code 12, under parent 10, with 区分 2 and 使用 1.
        Using New OnDialog(Of frmMas_Kamoku_Sub)(Sub(d, n)
                                                      d.txtKamokuName.Text = "本館"
                                                      d.comEntery.PerformClick()
                                                  End Sub)
            f.comAddChild.PerformClick()
        End Using
        Assert.Equal("1,2,本館,10,1", CStr(Scalar("SELECT 資産コード || ',' || 区分 || ',' || 表示名称 || ',' || 集計先コード || ',' || 使用 FROM M_科目 WHERE Code = 12")))
        f.MSFlexGrid1.Row = RowOf(f.MSFlexGrid1, "11")
        f._comUpDown_0.PerformClick()
        ' Moving 土地 up puts it before 建物 and carries 本館 along with its parent. 建物's 名称コード goes
        ' from 1 to 2.
        Assert.Equal("基本財産,土地,建物,本館,その他の固定資産(有形固定資産),車輌運搬具", Names(f.MSFlexGrid1))
        Assert.Equal(2L, CLng(Scalar("SELECT 名称コード FROM M_科目 WHERE Code = 10")))
        f.MSFlexGrid1.Row = RowOf(f.MSFlexGrid1, "20")
        f.txtViewTitle.Text = "車両運搬具"
        f.comEntery.PerformClick()
        Assert.Equal("車両運搬具", Scalar("SELECT 表示名称 FROM M_科目 WHERE Code = 20"))
        ' Gives account 10 a division-info row, so the delete can be shown to remove it too.
        Exec("INSERT INTO M_区分情報 (経理区分, 科目Code) VALUES (0, 10)")
        f.MSFlexGrid1.Row = RowOf(f.MSFlexGrid1, "10")
        Using answers As New MsgBoxAnswers("Yes")
            f.comDelete.PerformClick()
            Assert.Equal({"科目設定:建物 を削除します。よろしいですか？"}, answers.Shown)
        End Using
        Assert.Equal("基本財産,土地,その他の固定資産(有形固定資産),車両運搬具", Names(f.MSFlexGrid1))
        ' Only 11 and 20 remain, so deleting 建物 also deleted its sub-account 12.
        Assert.Equal("11,20", CStr(Scalar("SELECT group_concat(Code) FROM (SELECT Code FROM M_科目 ORDER BY Code)")))
        Assert.Equal(0L, CLng(Scalar("SELECT COUNT(*) FROM M_区分情報")))
    End Sub

    <Fact>
    Public Sub DuplicateAccountCodeIsRefused()
        Dim f = Open(Of frmMas_Kamoku)()
        AddAccount(f, 0, "10", "建物")
        ' One OK is queued for each duplicate message. The code "10" is refused under another
        ' type, and "10.5" gets the same message.
        Using answers As New MsgBoxAnswers("OK", "OK")
            AddAccount(f, 1, "10", "車輌運搬具")
            AddAccount(f, 0, "10.5", "土地")
            Assert.Equal({"科目設定:コードが重複しています。", "科目設定:コードが重複しています。"}, answers.Shown)
        End Using
        Assert.Equal("建物", Scalar("SELECT group_concat(表示名称) FROM M_科目"))
    End Sub

    <Fact>
    Public Sub ClosingWithAnEntryThatCannotBeSavedKeepsTheForm()
        Dim f = Open(Of frmMas_Kamoku)()
        f.comAddNew.PerformClick()
        f.txtCode.Text = "10"
        ' The entry has a code but no name. The test expects two message boxes on close, a form
        ' that is still open, and the typed code kept.
        Using answers As New MsgBoxAnswers("Yes", "OK")
            f.comClose.PerformClick()
            Assert.Equal(2, answers.Shown.Count)
        End Using
        Assert.False(f.IsDisposed)
        Assert.Equal("10", f.txtCode.Text)
    End Sub

    <Fact>
    Public Sub MovesStopAtTheEndsOfTheirGroup()
        ' Account 10 holds 名称コード 1, the first of its group, and 11 holds 2, the last. Moving the
        ' first up and the last down must change neither the order nor the codes.
        AddAccounts("10, 1, 1, 1, '建物', NULL, 0, TRUE", "11, 1, 1, 2, '土地', NULL, 1, TRUE")
        Dim f = Open(Of frmMas_Kamoku)()
        f.MSFlexGrid1.Row = RowOf(f.MSFlexGrid1, "10")
        f._comUpDown_0.PerformClick()
        f.MSFlexGrid1.Row = RowOf(f.MSFlexGrid1, "11")
        f._comUpDown_1.PerformClick()
        Assert.Equal("基本財産,建物,土地", Names(f.MSFlexGrid1))
        Assert.Equal("1,2", Scalar("SELECT group_concat(名称コード) FROM (SELECT 名称コード FROM M_科目 ORDER BY Code)"))
    End Sub

    <Fact>
    Public Sub ClosingFillsDivisionInfoForEveryAccount()
        Exec("INSERT INTO M_区分 (Code, 区分名) VALUES (1, '本部'), (2, '特養')")
        AddAccounts("10, 1, 1, 1, '建物', NULL, 0, TRUE", "11, 1, 1, 2, '土地', NULL, 1, TRUE", "20, 2, 1, 1, '車輌運搬具', NULL, 0, TRUE")
        Exec("INSERT INTO M_区分情報 (経理区分, 科目Code, 財務コード) VALUES (2, 11, 120100)")
        Open(Of frmMas_Kamoku)().Close()
        ' Accounts 10 and 20 each get rows for divisions 1 and 2. Account 11 keeps only its
        ' inserted 2:11 row, and no 1:11 row is expected.
        Assert.Equal("1:10,2:10,2:11,1:20,2:20", Scalar("SELECT group_concat(経理区分 || ':' || 科目Code) FROM (SELECT * FROM M_区分情報 ORDER BY 科目Code, 経理区分)"))
    End Sub

    <Fact>
    Public Sub AccountPrintListsEachAccountUnderItsType()
        AddAccounts("10, 1, 1, 1, '建物', NULL, 0, TRUE", "11, 1, 1, 2, '土地', NULL, 1, TRUE", "20, 2, 1, 1, '車輌運搬具', NULL, 0, TRUE",
                    "12, 1, 2, 1, '本館', 10, 0, TRUE", "13, 1, 2, 2, '旧館', 10, 0, FALSE")
        Dim f = Open(Of frmMas_Kamoku)()
        Dim doc = PrintAndRead(f.comPrint)
        Assert.Equal("科目", doc.SheetName(1))
        ' Rows 4 to 10 of page 1 are read. Each level is indented by one full-width space, codes
        ' are padded to width 5, and 償却種類 0 and 1 print as 減価償却資産 and 非減価償却資産. 旧館, with 使用 FALSE,
        ' is absent, and the seventh row is empty.
        Assert.Equal({"基本財産||", "　建物|   10|減価償却資産", "　　本館|   12|減価償却資産", "　土地|   11|非減価償却資産",
                      "その他の固定資産（有形固定資産）||", "　車輌運搬具|   20|減価償却資産", "||"},
                     Enumerable.Range(4, 7).Select(Function(r) doc.GetText(1, r, 1) & "|" & doc.GetText(1, r, 2) & "|" & doc.GetText(1, r, 3)))
    End Sub

    <Fact>
    Public Sub AccountingCodeIsSetThroughTheSubFormWithLookup()
        AddAccounts("10, 1, 1, 1, '建物', NULL, 0, TRUE")
        ' The accounting lookup reads DB_KAIKEI.mdb from the test output folder.
        ZaimuData = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "DB_KAIKEI.mdb")
        Dim f = Open(Of frmMas_KisyuZan)()
        Dim r = RowOf(f.MSFlexGrid1, "10")
        Using New OnDialog(Of frmMas_KisyuZan_Sub)(Sub(d, n)
                                                        d.txtZaimuKoteiCode.Text = "110200"
                                                        ' Focus leaves txtZaimuKoteiCode and messages are
                                                        ' pumped before Entery. The expected 1120 is never
                                                        ' typed, so it must come from the form's handling of
                                                        ' the entered 110200.
                                                        d.TextBoxKamokuCode.Focus()
                                                        Application.DoEvents()
                                                        d.comEntery.PerformClick()
                                                    End Sub)
            ClickRow(f.MSFlexGrid1, r, "OnDoubleClick")
        End Using
        Assert.Equal({"110200", "1120"}, {f.MSFlexGrid1.TextMatrix(r, 4), f.MSFlexGrid1.TextMatrix(r, 5)})
        Assert.Equal("110200:1120", Scalar("SELECT 財務コード || ':' || 財務科目コード FROM M_区分情報 WHERE 経理区分 = 0 AND 科目Code = 10"))
    End Sub

    <Fact>
    Public Sub AccountingCodePrintShowsDivisionZeroOnce()
        Exec("INSERT INTO M_区分 (Code, 区分名) VALUES (1, '本部'), (2, '特養')")
        AddAccounts("10, 1, 1, 1, '建物', NULL, 0, TRUE", "12, 1, 2, 1, '本館', 10, 0, TRUE")
        Exec("INSERT INTO M_区分情報 (経理区分, 科目Code, 財務コード, 財務科目コード) VALUES (1, 10, 0, 0), (0, 10, 110200, 1120), (2, 10, 0, 0), (1, 12, 0, 0), (0, 12, 120200, 1220)")
        Dim f = Open(Of frmMas_KisyuZan)()
        Dim doc = PrintAndRead(f.comPrint)
        Assert.Equal("科目_財務", doc.SheetName(1))
        ' Only the division 0 codes are printed, one line for each account, although 建物 and 本館
        ' also have rows for divisions 1 and 2.
        Assert.Equal({"基本財産|||", "　建物|   10|110200|1120", "　　本館|   12|120200|1220", "|||"},
                     Enumerable.Range(4, 4).Select(Function(r) String.Join("|", Enumerable.Range(1, 4).Select(Function(c) doc.GetText(1, r, c)))))
    End Sub

    <Fact>
    Public Sub FixedVoucherCodesAreSaved()
        Dim f = Open(Of frmMas_Denpyo)()
        ' These are the fixed codes shown before any edit. Emptying kamoku code 3 is expected to
        ' save as 0 (800400:0) and to show an empty box when the form is opened again.
        Assert.Equal({"690200", "9190"}, {f.txtZaimuKoteiCode_0.Text, f.txtZaimuKamokuCode_3.Text})
        f.txtZaimuKoteiCode_0.Text = "690210"
        f.txtZaimuKamokuCode_3.Text = ""
        f.comEntery.PerformClick()
        ' Entery both saves and closes the form, and KoteiCode picks up the new first fixed code.
        Assert.True(f.IsDisposed)
        Assert.Equal("690210:6930,130100:2053,690300:6940,800400:0", Scalar("SELECT group_concat(財務固定コード || ':' || 財務科目コード) FROM (SELECT * FROM M_財務固定コード ORDER BY Code)"))
        Assert.Equal(690210, ZaimuKamoku_1.KoteiCode)
        Assert.Equal(0, Open(Of frmMas_Denpyo)().txtZaimuKamokuCode_3.Text.Length)
    End Sub

    <Fact>
    Public Sub AccountingCodePrintLeavesOutSubAccountsOfSubAccounts()
        AddAccounts("10, 1, 1, 1, '建物', NULL, 0, TRUE", "12, 1, 2, 1, '本館', 10, 0, TRUE", "13, 1, 2, 1, '本館別棟', 12, 0, TRUE")
        Exec("INSERT INTO M_区分情報 (経理区分, 科目Code, 財務コード, 財務科目コード) VALUES (0, 10, 110200, 1120)")
        Dim doc = PrintAndRead(Open(Of frmMas_KisyuZan)().comPrint)
        ' 本館別棟's parent is itself a sub-account, so it is not printed and row 7 is empty.
        Assert.Equal({"基本財産", "　建物", "　　本館", ""}, Enumerable.Range(4, 4).Select(Function(r) doc.GetText(1, r, 1)))
    End Sub

    Private Shared Function KyotenRows() As String
        ' "拠点ID:区分ID" pairs sorted by site, then division, and joined with commas.
        Return CStr(Scalar("SELECT group_concat(拠点ID || ':' || 区分ID) FROM (SELECT * FROM M_拠点区分明細 ORDER BY 拠点ID, 区分ID)"))
    End Function

    <Fact>
    Public Sub SiteIsBuiltWithTwoDivisionsAndSaved()
        Exec("INSERT INTO M_区分 (Code, 区分名) VALUES (1, '本部'), (2, '特養'), (3, 'デイ')")
        Dim f As New frmMas_Kyoten
        ' With no site yet, the edit dialog comes up while Show runs, so the handler is registered
        ' first. Pump then waits for the combo to be filled.
        Using New OnDialog(Of FrmMas_KyotenEdit)(Sub(d, n)
                                                      d.KyotenName = "北拠点"
                                                      d.comEntery.PerformClick()
                                                  End Sub)
            f.Show()
            Pump(Function() f.ComboBoxKyoten.Items.Count > 0)
        End Using
        Assert.Equal("本部,特養,デイ", Names(f.MSFlexGridNoneKyotenService))
        f.MSFlexGridNoneKyotenService.Select()
        ' Moving rows 1 and 3 is expected to leave 本部 and デイ on the site.
        For Each r In {1, 3}
            f.MSFlexGridNoneKyotenService.Row = r
            f.ButtonIns.PerformClick()
        Next
        f.comEntery.PerformClick()
        f.MSFlexGridKyotenService.Select()
        ' After a save there is nothing to confirm, so Cancel shows no message and the queued No
        ' goes unused.
        Using answers As New MsgBoxAnswers("No")
            f.comCancel.PerformClick()
            Assert.Empty(answers.Shown)
        End Using
        Assert.Equal("本部,デイ", Names(f.MSFlexGridKyotenService))
        Assert.Equal("北拠点", Scalar("SELECT 拠点名 FROM M_拠点区分 WHERE 拠点ID = 1"))
        Assert.Equal("1:1,1:3", KyotenRows())
    End Sub

    <Fact>
    Public Sub SiteWithADivisionCannotTakeAll()
        Exec("INSERT INTO M_区分 (Code, 区分名) VALUES (1, '本部'), (2, '特養')")
        Exec("INSERT INTO M_拠点区分 (拠点ID, 拠点名) VALUES (1, '北拠点')")
        Exec("INSERT INTO M_拠点区分明細 (拠点ID, 区分ID) VALUES (1, 2)")
        Dim f As New frmMas_Kyoten
        f.Show()
        Pump(Function() f.ComboBoxKyoten.SelectedIndex = 0)
        f.MSFlexGridNoneKyotenService.Select()
        ' Once a site holds a division, moving all is not offered.
        Assert.False(f.ButtonAllIns.Enabled)
    End Sub

    <Fact>
    Public Sub TakingAllAfterOneAddsEachDivisionOnce()
        Exec("INSERT INTO M_区分 (Code, 区分名) VALUES (1, '本部'), (2, '特養')")
        Exec("INSERT INTO M_拠点区分 (拠点ID, 拠点名) VALUES (1, '北拠点')")
        Dim f As New frmMas_Kyoten
        f.Show()
        Pump(Function() f.ComboBoxKyoten.SelectedIndex = 0)
        f.MSFlexGridNoneKyotenService.Select()
        f.MSFlexGridNoneKyotenService.Row = 1
        f.ButtonIns.PerformClick()
        ' One division is already moved, and moving all adds only the rest, so each division
        ' appears once.
        f.ButtonAllIns.PerformClick()
        f.comEntery.PerformClick()
        Assert.Equal("本部,特養", Names(f.MSFlexGridKyotenService))
        Assert.Equal("1:1,1:2", KyotenRows())
    End Sub

    <Fact>
    Public Sub DeletingTheLastSiteSelectsTheOneBefore()
        Exec("INSERT INTO M_拠点区分 (拠点ID, 拠点名) VALUES (1, '北拠点'), (2, '南拠点')")
        Dim f As New frmMas_Kyoten
        f.Show()
        Pump(Function() f.ComboBoxKyoten.SelectedIndex = 0)
        ' The last site is selected, and after the delete the combo falls back to the one before
        ' it.
        f.ComboBoxKyoten.SelectedIndex = 1
        Using answers As New MsgBoxAnswers("Yes")
            f.comDelete.PerformClick()
            Assert.Equal(1, answers.Shown.Count)
        End Using
        Assert.Equal("北拠点", f.ComboBoxKyoten.Text)
        Assert.Equal(1L, CLng(Scalar("SELECT COUNT(*) FROM M_拠点区分")))
    End Sub

    <Fact>
    Public Sub SiteTakesAllLosesOneAndIsRenamedAndDeleted()
        Exec("INSERT INTO M_区分 (Code, 区分名) VALUES (1, '本部'), (2, '特養'), (3, 'デイ')")
        Exec("INSERT INTO M_拠点区分 (拠点ID, 拠点名) VALUES (1, '北拠点')")
        Dim f As New frmMas_Kyoten
        f.Show()
        Pump(Function() f.ComboBoxKyoten.SelectedIndex = 0)
        f.MSFlexGridNoneKyotenService.Select()
        f.MSFlexGridNoneKyotenService.Row = 1
        f.ButtonAllIns.PerformClick()
        Assert.Equal("本部,特養,デイ", Names(f.MSFlexGridKyotenService))
        ' After moving all, the left grid keeps only row 0.
        Assert.Equal(1, f.MSFlexGridNoneKyotenService.Rows)
        f.comEntery.PerformClick()
        f.MSFlexGridKyotenService.Select()
        ' Row 2 is 特養. The detail rows are checked right after Remove, without Entery.
        f.MSFlexGridKyotenService.Row = 2
        f.ButtonRemove.PerformClick()
        Assert.Equal("1:1,1:3", KyotenRows())
        ' n counts the dialog's openings: the first renames the site to 南拠点, and any later one is
        ' cancelled. The delete runs inside this scope as well.
        Using New OnDialog(Of FrmMas_KyotenEdit)(Sub(d, n)
                                                      d.KyotenName = If(n = 1, "南拠点", "")
                                                      If n = 1 Then d.comEntery.PerformClick() Else d.comCancel.PerformClick()
                                                  End Sub)
            f.ButtonKyotenEdit.PerformClick()
            Assert.Equal("南拠点", Scalar("SELECT 拠点名 FROM M_拠点区分"))
            Assert.Equal("南拠点", f.ComboBoxKyoten.Text)
            Using New MsgBoxAnswers("Yes")
                f.comDelete.PerformClick()
            End Using
        End Using
        ' Both tables are empty, so deleting the site also removed its division rows.
        Assert.Equal(0L, CLng(Scalar("SELECT (SELECT COUNT(*) FROM M_拠点区分) + (SELECT COUNT(*) FROM M_拠点区分明細)")))
    End Sub

End Class
