Imports System.IO

Public Class MaintenanceTests
    Implements IDisposable

    ''' <summary>
    ''' Holds the main form shown by Start. OpenMaintenance reaches the menu and MDI children
    ''' through it, and title assertions read it.
    ''' </summary>
    Private _main As MDIFormMain

    Public Sub Dispose() Implements IDisposable.Dispose
        CloseDb()
    End Sub

    ''' <summary>
    ''' Seeds processing year 2023, one 区分 with 期首計算済み 0, and asset 1 named 送迎車. SetKihon loads the
    ''' globals before the main form is shown. Tests that do not call Start never touch _main.
    ''' </summary>
    Private Sub Start()
        OpenNewDb()
        Exec("UPDATE M_基本情報 SET 処理年度 = 2023")
        Exec("INSERT INTO M_区分 (Code, 区分名, 期首計算済み) VALUES (1, '本部', 0)")
        Exec("INSERT INTO M_資産 (Code, 科目コード, 経理区分, 名称) VALUES (1, 1, 1, '送迎車')")
        SetKihon()
        _main = ShowMainForm()
    End Sub

    ''' <summary>Opens 保守 and clicks the sub-menu button, as the user does.</summary>
    Private Function OpenMaintenance(Of T As Form)(ByVal index As Integer) As T
        ' Index N clicks the sub-menu control named _comButton_N, searched through nested
        ' controls. Single fails if that name is missing or repeated.
        _main._comMenu_5.PerformClick()
        Application.DoEvents()
        Dim menu = _main.MdiChildren.OfType(Of frmSubMenu).Single
        CType(menu.Controls.Find("_comButton_" & index, True).Single, Button).PerformClick()
        Application.DoEvents()
        ' Single fails unless exactly one form of type T was opened among the MDI children.
        Return _main.MdiChildren.OfType(Of T).Single
    End Function

    Private Function Backup(ByVal folder As String) As frmMent_Backup
        Dim f = OpenMaintenance(Of frmMent_Backup)(0)
        f.TextBoxBackupFolder.Text = folder
        ' No extension is typed: the test later finds genka.AZ4, so the backup adds it.
        f.TextBoxBackupFile.Text = "genka"
        f.comStart.PerformClick()
        Return f
    End Function

    <Fact>
    Public Sub BackupThenRestoreBringsBackTheData()
        Start()
        Dim folder = Path.GetDirectoryName(mdbName)
        Using answers As New MsgBoxAnswers("OK")
            ' The form is closed inside the "OK" scope because the completion message box must be
            ' answered.
            Backup(folder).Close()
            Assert.Contains(answers.Shown, Function(s) s.EndsWith("バックアップは正常に終了しました。"))
        End Using
        Assert.True(File.Exists(Path.Combine(folder, "genka.AZ4")))
        ' Both the asset name and the processing year change after the backup, so the restore must
        ' bring back each.
        Exec("UPDATE M_資産 SET 名称 = '変更後'")
        Exec("UPDATE M_基本情報 SET 処理年度 = 2024")
        SetKihon()
        ' The restore tab reads the last backup time from this ini key and shows it in 年月日時分秒
        ' form.
        PutiniFile("Backup", "BackupTime", "2024/03/31 23:05:00")
        Dim f = OpenMaintenance(Of frmMent_Backup)(1)
        Assert.Equal("genka.AZ4", f.TextBoxRestoreFileName.Text)
        Assert.Equal("2024年03月31日 23時05分00秒", f.LabelRestoreDateTime.Text)
        ' "Yes" confirms the restore and "OK" dismisses the completion message.
        Using answers As New MsgBoxAnswers("Yes", "OK")
            f.comStart.PerformClick()
            Assert.Contains(answers.Shown, Function(s) s.EndsWith("リストアは正常に終了しました。"))
        End Using
        Assert.Equal("送迎車", Scalar("SELECT 名称 FROM M_資産 WHERE Code = 1"))
        ' The restored 処理年度 2023 is reloaded into the globals, and the title ends with 令和5年, the
        ' era form of that year.
        Assert.Equal(2023, OperateYear)
        Assert.EndsWith("令和5年", _main.lblTitle.Text)
    End Sub

    <Fact>
    Public Sub ArchiveWithoutTheDbRestoresNothing()
        Start()
        Dim folder = Path.GetDirectoryName(mdbName)
        Using New MsgBoxAnswers("OK")
            Backup(folder).Close()
        End Using
        File.WriteAllText(Path.Combine(folder, "memo.txt"), "memo")
        ' The archive holds only memo.txt, with no database file, so the restore must fail and
        ' leave the changed name in place.
        Dim zip As New ZUTL.ClassZip(Path.Combine(folder, "memo.AZ4"), New ArrayList From {Path.Combine(folder, "memo.txt")})
        Assert.True(zip.ZipFile())
        Exec("UPDATE M_資産 SET 名称 = '変更後'")
        Dim f = OpenMaintenance(Of frmMent_Backup)(1)
        f.TextBoxRestoreFileName.Text = "memo.AZ4"
        Using answers As New MsgBoxAnswers("Yes", "OK")
            f.comStart.PerformClick()
            Assert.Contains(answers.Shown, Function(s) s.EndsWith("リストアに失敗しました。"))
        End Using
        Assert.Equal("変更後", Scalar("SELECT 名称 FROM M_資産 WHERE Code = 1"))
    End Sub

    <Fact>
    Public Sub FailedBackupIsNotReportedAsDone()
        Start()
        Using answers As New MsgBoxAnswers()
            ' The folder does not exist. No answers are queued and none are asked for: the failure
            ' shows only in LabelStatus.
            Dim f = Backup(Path.Combine(Path.GetDirectoryName(mdbName), "missing"))
            Assert.Equal("バックアップエラーです。", f.LabelStatus.Text)
            Assert.Empty(answers.Shown)
        End Using
    End Sub

    <Fact>
    Public Sub LowercaseExtensionNamesTheSameFile()
        Start()
        Dim folder = Path.GetDirectoryName(mdbName)
        Using New MsgBoxAnswers("OK")
            Dim f = OpenMaintenance(Of frmMent_Backup)(0)
            f.TextBoxBackupFolder.Text = folder
            ' A lowercase extension must be kept as it is, without a second .AZ4 appended. The
            ' restore with default settings then finds that same file.
            f.TextBoxBackupFile.Text = "genka.az4"
            f.comStart.PerformClick()
            f.Close()
        End Using
        Assert.Equal({"genka.az4"}, Directory.GetFiles(folder, "genka*").Select(Function(s) Path.GetFileName(s)))
        Using answers As New MsgBoxAnswers("Yes", "OK")
            OpenMaintenance(Of frmMent_Backup)(1).comStart.PerformClick()
            Assert.Contains(answers.Shown, Function(s) s.EndsWith("リストアは正常に終了しました。"))
        End Using
    End Sub

    ''' <summary>Picks a file in Mono's file dialog: its name in the file name box, then Open/Save.</summary>
    Private Shared Sub PickFile(ByVal d As Form, ByVal file As String)
        ' Reflection reads private fields: the dialog form's owner gives the FileDialog, whose
        ' name box and Open/Save button are then driven directly.
        Dim flags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
        Dim dialog = d.GetType.GetField("owner", flags).GetValue(d)
        CType(GetType(FileDialog).GetField("fileNameComboBox", flags).GetValue(dialog), ComboBox).Text = file
        CType(GetType(FileDialog).GetField("openSaveButton", flags).GetValue(dialog), Button).PerformClick()
    End Sub

    <Fact>
    Public Sub RestorePickStillAsksBeforeOverwritingABackup()
        Start()
        Dim folder = Path.GetDirectoryName(mdbName)
        Using New MsgBoxAnswers("OK")
            Backup(folder).Close()
        End Using
        Dim f = OpenMaintenance(Of frmMent_Backup)(1)
        ' The handler fills in the file dialog opened by ButtonRestoreRefer, choosing the backup
        ' just made.
        Using New OnDialog(Of Form)(Sub(d, n) PickFile(d, Path.Combine(folder, "genka.AZ4")))
            f.ButtonRestoreRefer.PerformClick()
        End Using
        ' The backup tab again targets the existing genka.AZ4. Picking it on the restore tab must
        ' not skip the overwrite question, and answering "No" leaves it untouched.
        f.TabControl1.SelectedTab = f.TabPageBackup
        Using answers As New MsgBoxAnswers("No")
            f.comStart.PerformClick()
            Assert.Contains(answers.Shown, Function(s) s.EndsWith("置き換えますか？"))
        End Using
    End Sub

    <Fact>
    Public Sub FailedRestoreLeavesTheFormUsable()
        Start()
        Dim folder = Path.GetDirectoryName(mdbName)
        ' The archive holds a file named like the database but containing plain text, so the
        ' restore cannot succeed.
        Dim damaged = Path.Combine(folder, "bad", GENKA_DBNAME)
        Directory.CreateDirectory(Path.GetDirectoryName(damaged))
        File.WriteAllText(damaged, "damaged")
        Assert.True(New ZUTL.ClassZip(Path.Combine(folder, "bad.AZ4"), New ArrayList From {damaged}).ZipFile())
        Dim f = OpenMaintenance(Of frmMent_Backup)(1)
        f.TextBoxRestoreFolder.Text = folder
        f.TextBoxRestoreFileName.Text = "bad.AZ4"
        Using New MsgBoxAnswers("Yes", "OK")
            ' Record.Exception absorbs anything thrown by the click, so the test checks only that
            ' the form is enabled again.
            Record.Exception(Sub() f.comStart.PerformClick())
        End Using
        Assert.True(f.Enabled)
    End Sub

    Private Shared Function Archive(ByVal folder As String, ByVal entry As String) As String
        ' A new Guid name keeps each archive distinct within the folder.
        Dim file = Path.Combine(folder, Guid.NewGuid.ToString("N") & ".AZ4")
        Using zip As New IO.Compression.ZipArchive(IO.File.Create(file), IO.Compression.ZipArchiveMode.Create)
            ' The entry is empty, and its name carries the ".." segments under test.
            zip.CreateEntry(entry)
        End Using
        Return file
    End Function

    <Fact>
    Public Sub ArchiveEntriesStayInTheTargetFolder()
        Dim folder = Path.GetDirectoryName(OpenNewDb())
        Dim temp = Path.Combine(folder, "Temp")
        File.WriteAllText(Path.Combine(folder, "memo.txt"), "memo")
        Call New ZUTL.ClassUnZip(Archive(folder, "/../memo.txt"), temp).ExecuteUnZip(New ArrayList)
        ' UnZipFile reports False for an entry that climbs out of the target folder.
        Assert.False(New ZUTL.ClassUnZip(Archive(folder, "../memo.txt"), temp).UnZipFile(New ArrayList))
        Assert.Equal("memo", File.ReadAllText(Path.Combine(folder, "memo.txt")))
    End Sub

    <Fact>
    Public Sub GetOverDirEndsOnAnyPath()
        Assert.Equal("", GetOverDir("C:\DataBase\Genka\"))
        ' Wait returns False if the call has not finished within 5 seconds, so a path that never
        ' ends the search fails the test.
        Assert.True(Threading.Tasks.Task.Run(Function() GetOverDir("SYOUKYAKU.MDB")).Wait(5000))
    End Sub

    <Fact>
    Public Sub DataLocationSwitchesToAnotherDbAndBack()
        Start()
        Dim first = mdbName
        ' The copy is taken while 処理年度 is 2020, and the first database is set back to 2023, so the
        ' two can be told apart.
        Dim second = Path.Combine(Path.GetDirectoryName(first), "2", GENKA_DBNAME)
        Directory.CreateDirectory(Path.GetDirectoryName(second))
        Exec("UPDATE M_基本情報 SET 処理年度 = 2020")
        File.Copy(first, second)
        Exec("UPDATE M_基本情報 SET 処理年度 = 2023")
        ' Switching to the copy and back checks each time that the ini DataName, the open
        ' database's year and the title all follow the target.
        For Each target In {second, first}
            Dim f = OpenMaintenance(Of frmMent_ZaimuData)(4)
            f.txtGenkaDataPath.Text = target
            f.txtZaimuDataPath.Text = "/tmp/DB_KAIKEI.mdb"
            f.comOk.PerformClick()
            Dim ini = ""
            GetiniFile("TargetFiles", "DataName", ini)
            Assert.Equal(target, ini)
            Assert.Equal(If(target = second, 2020, 2023), CInt(Scalar("SELECT 処理年度 FROM M_基本情報")))
            Assert.EndsWith(If(target = second, "令和2年", "令和5年"), _main.lblTitle.Text)
        Next
        ' The 財務 data path is stored as a setting under FILES/ZAIMU_DATA, not in the ini.
        Assert.Equal("/tmp/DB_KAIKEI.mdb", GetSetting(My.Application.Info.AssemblyName, "FILES", "ZAIMU_DATA"))
    End Sub

    Private Function OpenInitializes(ByVal password As String) As frmMent_Initializes
        Start()
        ' Button 5 of the 保守 sub-menu opens the initialisation screen, where checking the password
        ' enables or disables the execute buttons.
        Dim f = OpenMaintenance(Of frmMent_Initializes)(5)
        f.txtPassword.Text = password
        f.comCheckPassword.PerformClick()
        Return f
    End Function

    <Fact>
    Public Sub AssetsOnlyInitialisationAndFlagToggle()
        Dim f = OpenInitializes("YOUR_PASSWORD")
        Using answers As New MsgBoxAnswers("Yes", "OK")
            f._comExecute_1.PerformClick()
            Assert.Contains(answers.Shown, Function(s) s.EndsWith("資産データを初期化しました。"))
        End Using
        Assert.Equal(0L, CLng(Scalar("SELECT COUNT(*) FROM M_資産")))
        ' After an assets-only initialisation, row 1 column 2 shows × for 区分 1, which was seeded
        ' with 期首計算済み 0.
        Assert.Equal("×", f.MSFlexGrid1.get_TextMatrix(1, 2))
        f.MSFlexGrid1.Row = 1
        ' Calls the protected OnDoubleClick through reflection to raise DoubleClick on row 1. That
        ' toggles the flag, which is in the database once the form is closed.
        GetType(Control).GetMethod("OnDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f.MSFlexGrid1, {EventArgs.Empty})
        f.comClose.PerformClick()
        Assert.Equal(1L, CLng(Scalar("SELECT COUNT(*) FROM M_区分 WHERE 期首計算済み = 1")))
    End Sub

    <Fact>
    Public Sub FullInitialisationEmptiesTheTables()
        Dim f = OpenInitializes("YOUR_PASSWORD")
        Using New MsgBoxAnswers("Yes")
            f._comExecute_0.PerformClick()
        End Using
        ' The sum of three counts is 0 only when all three tables are empty.
        Assert.Equal(0L, CLng(Scalar("SELECT (SELECT COUNT(*) FROM M_資産) + (SELECT COUNT(*) FROM M_区分) + (SELECT COUNT(*) FROM M_基本情報)")))
    End Sub

    <Fact>
    Public Sub PasswordComesFromTheSettings()
        ' The password is read from the INITIALIZE settings section. Finally deletes that section
        ' so later tests are not affected.
        SaveSetting(My.Application.Info.AssemblyName, "INITIALIZE", "PASSWORD", "henkou")
        Try
            Using New MsgBoxAnswers("OK")
                Assert.True(OpenInitializes("henkou")._comExecute_0.Enabled)
            End Using
        Finally
            DeleteSetting(My.Application.Info.AssemblyName, "INITIALIZE")
        End Try
    End Sub

    <Fact>
    Public Sub WrongPasswordIsRefused()
        Using answers As New MsgBoxAnswers("OK")
            ' A wrong password shows a message and leaves both execute buttons disabled.
            Dim f = OpenInitializes("password")
            Assert.Contains(answers.Shown, Function(s) s.EndsWith("パスワードがちがいます。"))
            Assert.False(f._comExecute_0.Enabled)
            Assert.False(f._comExecute_1.Enabled)
        End Using
    End Sub
End Class
