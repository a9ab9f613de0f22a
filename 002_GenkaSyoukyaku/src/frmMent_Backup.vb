' Backs up to, or restores from, one file with the BACKUP_EXT extension, choosing the action by
' Mode. The caller sets Mode before the form loads, where it picks the starting tab. After that,
' tab changes update Mode, so the start button acts on the tab being shown. Each tab joins its
' folder and file boxes into one path and appends the extension when it is missing. The last
' successful backup's path and time are written under the Backup section with PutiniFile and read
' back with GetiniFile on load to prefill both tabs.
Option Strict On
Option Explicit On
Imports ADODB
Imports System.IO

Public Class frmMent_Backup

    ''' <summary>
    ''' On load, Backup selects the backup tab and any other value selects the restore tab; the
    ''' start button acts only on these two values.
    ''' </summary>
    Public Enum enumMode As Integer
        Backup = 0
        Restore = 1
    End Enum

    ''' <summary>
    ''' Left unset by the caller, this stays 0, which is Backup.
    ''' </summary>
    Private _Mode As enumMode
    Public Property Mode() As enumMode
        Get
            Return _Mode
        End Get
        Set(ByVal value As enumMode)
            _Mode = value
        End Set
    End Property


    ''///////////////////////////////////////////////////////////////////////////////
    ''  機能　：　Ｏｋ処理
    ''  仕様　：　なし
    ''  備考　：　なし
    ''///////////////////////////////////////////////////////////////////////////////
    Private Sub comClose_Click(ByVal sender As Object,
                              ByVal e As System.EventArgs) Handles comClose.Click
        Me.Close()
    End Sub

    ''///////////////////////////////////////////////////////////////////////////////
    ''  機能　：　開始処理
    ''  仕様　：　なし
    ''  備考　：　なし
    ''///////////////////////////////////////////////////////////////////////////////
    Private Sub comStart_Click(ByVal sender As Object,
                               ByVal e As System.EventArgs) Handles comStart.Click

        If Mode = enumMode.Backup Then

            LabelStatus.Text = ""
            Dim ファイル名 As String = Me.TextBoxBackupFolder.Text
            If ファイル名.Trim = "" Then
                MessageBox.Show(Me, "バックアップファイル名を設定してください。", Me.Text,
                                MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            ' The folder box is known not to be blank here, so taking its last character cannot
            ' fail; a backslash is added only when missing, so "bk" plus "data" gives "bk\data".
            If ファイル名.Substring(ファイル名.Length - 1) <> "\" Then
                ファイル名 += "\"
            End If
            ファイル名 += Me.TextBoxBackupFile.Text

            ' Compared in upper case, as the save dialog does, so "data.az4" stays as chosen. A
            ' name without the extension gets it appended, e.g. "data" becomes "data.AZ4".
            If StrConv(Path.GetExtension(ファイル名), VbStrConv.Uppercase) <> ("." & BACKUP_EXT) Then
                ファイル名 = ファイル名 & "." & BACKUP_EXT
            End If

            ' Skipped when the file was just chosen in the save dialog, which prompts on overwrite
            ' by default, so the user is not asked twice.
            If Me.forceBackup = False Then
                If System.IO.File.Exists(ファイル名) Then
                    If MessageBox.Show(Me, Path.GetFileName(ファイル名) & "は存在しています。" & vbCrLf & "置き換えますか？", Me.Text,
                                        MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Sub
                End If
            End If

            ' The form stays disabled with a wait cursor while the backup runs; the Finally block
            ' restores both even if the launch throws.
            Me.Cursor = Cursors.WaitCursor
            Me.Enabled = False

            Try
                LabelStatus.Text = "バックアップ中です．．．"
                LabelStatus.ForeColor = Color.Blue

                '各モジュールのバックアップを呼ぶ．
                If ModuleBackupLuncher.BackupLaunch(ファイル名) = True Then

                    ' Stored only after a successful backup, so a failed one leaves the previous
                    ' path for the next load to prefill.
                    PutiniFile("Backup", "BackupFileName", ファイル名)

                    Dim 現在 As Date = Now
                    ' The time is stored as text in the current culture's default format and
                    ' parsed back with CDate, the same text Load checks with IsDate before showing
                    ' it.
                    Dim 時刻 As String = 現在.ToString
                    PutiniFile("Backup", "BackupTime", 時刻)
                    LabelBackupDateTime.Text = String.Format("{0:yyyy年MM月dd日 HH時mm分ss秒}", CDate(時刻))
                    LabelRestoreDateTime.Text = String.Format("{0:yyyy年MM月dd日 HH時mm分ss秒}", CDate(時刻))

                    LabelStatus.Text = "バックアップは終了しました。"
                    LabelStatus.ForeColor = Color.Blue

                    MessageBox.Show(Me, "バックアップは正常に終了しました。", Me.Text,
                       MessageBoxButtons.OK, MessageBoxIcon.Information)

                Else

                    ' A failed backup only updates the status label and shows no message box,
                    ' unlike a failed restore.
                    LabelStatus.Text = "バックアップエラーです。"
                    LabelStatus.ForeColor = Color.Orange

                End If

            Finally
                Me.Cursor = Cursors.Default
                Me.Enabled = True
            End Try

            ' Clearing the flag limits the skipped existence check to one backup; the next start
            ' asks again unless the browse button is used again.
            forceBackup = False
   
       ElseIf Mode = enumMode.Restore Then
            LabelStatus.Text = ""
            Dim ファイル名 As String = Me.TextBoxRestoreFolder.Text
            If ファイル名.Trim = "" Then
                MessageBox.Show(Me, "バックアップファイル名を設定してください。", Me.Text,
                                MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                Exit Sub
            End If
            If ファイル名.Substring(ファイル名.Length - 1) <> "\" Then
                ファイル名 += "\"
            End If
            ファイル名 += Me.TextBoxRestoreFileName.Text

            ' The same uppercase extension rule as backup, so the path matches the name that
            ' backup wrote.
            If StrConv(System.IO.Path.GetExtension(ファイル名), VbStrConv.Uppercase) <> ("." & BACKUP_EXT) Then
                ファイル名 = ファイル名 & "." & BACKUP_EXT
            End If

            ' The confirmation comes before the existence check, so the user confirms before
            ' learning that the file is missing.
            If MessageBox.Show(Me, "リストアを開始します。よろしいですか？", Me.Text,
                MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Sub

            If System.IO.File.Exists(ファイル名) = False Then
                MessageBox.Show(Me, "バックアップされたファイルは見つかりませんでした。", Me.Text,
                       MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            Me.Cursor = Cursors.WaitCursor
            Me.Enabled = False

            Try
                LabelStatus.Text = "リストア中です．．．"
                LabelStatus.ForeColor = Color.Blue

                '各モジュールのリストアを呼ぶ．
                If ModuleBackupLuncher.RestoreLaunch(ファイル名) = 0 Then

                    ' RestoreLaunch reports success with 0, unlike BackupLaunch, which returns a
                    ' Boolean; any other value is treated as failure.
                    LabelStatus.Text = "リストアは終了しました。"
                    LabelStatus.ForeColor = Color.Blue

                    ' These refresh calls run only after a successful restore and before the
                    ' success message.
                    SetKihon()
                    MDIForm.SetTitle()
                    MDIForm.ViewSisetuName() '//---施設名の表示---

                    MessageBox.Show(Me, "リストアは正常に終了しました。", Me.Text,
                       MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    LabelStatus.Text = "リストアに失敗しました。"
                    LabelStatus.ForeColor = Color.Red

                    MessageBox.Show(Me, "リストアに失敗しました。", Me.Text,
                       MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If

            Finally
                Me.Cursor = Cursors.Default
                Me.Enabled = True
            End Try
        End If

    End Sub


    ''///////////////////////////////////////////////////////////////////////////////
    ''  機能　：　フォームをロードするとき
    ''  仕様　：　なし
    ''  備考　：　なし
    ''///////////////////////////////////////////////////////////////////////////////
    Private Sub frmMent_Backup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        
        LabelStatus.Text = ""

        Dim 前回バックアップファイル As String = ""
        ' GetiniFile fills the variable passed to it, which stays empty when nothing was stored.
        GetiniFile("Backup", "BackupFileName", 前回バックアップファイル)

        If 前回バックアップファイル <> "" Then
            ' The stored full path is split back into folder and file name, and both tabs are
            ' prefilled with the same pair.
            TextBoxBackupFolder.Text = System.IO.Path.GetDirectoryName(前回バックアップファイル)
            TextBoxBackupFile.Text = System.IO.Path.GetFileName(前回バックアップファイル)

            TextBoxRestoreFolder.Text = System.IO.Path.GetDirectoryName(前回バックアップファイル)
            TextBoxRestoreFileName.Text = System.IO.Path.GetFileName(前回バックアップファイル)
        Else
            TextBoxBackupFolder.Text = ""
            TextBoxBackupFile.Text = ""

            TextBoxRestoreFolder.Text = ""
            TextBoxRestoreFileName.Text = ""
        End If

        Dim 前回バックアップ日時 As String = ""
        GetiniFile("Backup", "BackupTime", 前回バックアップ日時)
        ' IsDate keeps CDate from throwing on a missing or unreadable stored time; in that case
        ' both labels are cleared.
        If IsDate(前回バックアップ日時) Then
            LabelBackupDateTime.Text = String.Format("{0:yyyy年MM月dd日 HH時mm分ss秒}", CDate(前回バックアップ日時))
            LabelRestoreDateTime.Text = String.Format("{0:yyyy年MM月dd日 HH時mm分ss秒}", CDate(前回バックアップ日時))
        Else
            LabelBackupDateTime.Text = ""
            LabelRestoreDateTime.Text = ""
        End If

        ' The starting tab follows Mode, and later tab changes feed back into Mode through
        ' SelectedIndexChanged.
        If Mode = enumMode.Backup Then
            TabControl1.SelectedTab = TabPageBackup
        Else
            TabControl1.SelectedTab = TabPageRestore
        End If

        ' CenteringForm runs last, after all the fields are filled.
        Call CenteringForm(Me)
    End Sub

    Private Sub frmMent_Backup_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Runs however the form is closed, whether by the close button or the window frame.
        Call MainFormActive()
    End Sub

    Private Sub ButtonBackupRefer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonBackupRefer.Click
        Using SaveDir As New SaveFileDialog()
            ' Any error from setting the initial directory is ignored, so the dialog still opens.
            Try
                SaveDir.InitialDirectory = Me.TextBoxBackupFolder.Text
            Catch ex As Exception

            End Try

            SaveDir.Filter = "バックアップファイル(" & BACKUP_EXT & ")|*." & BACKUP_EXT
            ' The extension is removed here because the filter supplies it.
            SaveDir.FileName = Path.GetFileNameWithoutExtension(Me.TextBoxBackupFile.Text)
            If SaveDir.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                Dim file = SaveDir.FileName
                ' Compared in upper case, so a chosen "x.az4" is kept as it is, while a name typed
                ' without the extension gets ".AZ4" appended.
                If StrConv(Path.GetExtension(file), VbStrConv.Uppercase) <> "." & BACKUP_EXT Then
                    file = file & "." & BACKUP_EXT
                End If
                Me.TextBoxBackupFolder.Text = Path.GetDirectoryName(file)
                Me.TextBoxBackupFile.Text = Path.GetFileName(file)
                ' Tells the start button to skip its own overwrite question for the file just
                ' chosen here.
                Me.forceBackup = True
            Else
                ' A cancelled dialog clears the flag, so the start button still asks about
                ' overwriting an existing file.
                Me.forceBackup = False
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Every extension check compares this against an uppercased extension, so it must stay in
    ''' upper case.
    ''' </summary>
    Public Const BACKUP_EXT As String = "AZ4"

    ''' <summary>
    ''' Set only by the save dialog, and cleared on cancel, by the restore browse button, and after
    ''' each backup attempt.
    ''' </summary>
    Private forceBackup As Boolean = False

    Private Sub TabControl1_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        ' The sender is the tab control, so SelectedTab is compared by reference against the two
        ' known pages.
        Dim sel As TabControl = DirectCast(sender, TabControl)

        If sel.SelectedTab Is Me.TabPageBackup Then
            Me.Mode = frmMent_Backup.enumMode.Backup
        ElseIf sel.SelectedTab Is Me.TabPageRestore Then
            Me.Mode = frmMent_Backup.enumMode.Restore
        End If
    End Sub

    Private Sub ButtonRestoreRefer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonRestoreRefer.Click
        Using OpenDir As New OpenFileDialog()
            Try
                ' The open dialog starts in the backup folder and suggests the backup file name,
                ' not the restore ones.
                OpenDir.InitialDirectory = Me.TextBoxBackupFolder.Text
            Catch ex As Exception

            End Try

            OpenDir.Filter = "バックアップファイル(" & BACKUP_EXT & ")|*." & BACKUP_EXT
            OpenDir.FileName = Path.GetFileNameWithoutExtension(Me.TextBoxBackupFile.Text)
            If OpenDir.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                Dim file = OpenDir.FileName
                If StrConv(Path.GetExtension(file), VbStrConv.Uppercase) <> "." & BACKUP_EXT Then
                    file = file & "." & BACKUP_EXT
                End If
                Me.TextBoxRestoreFolder.Text = Path.GetDirectoryName(file)
                Me.TextBoxRestoreFileName.Text = Path.GetFileName(file)
                ' The open dialog asked nothing about overwriting the backup file.
                Me.forceBackup = False
            Else
                ' Cleared on cancel too, matching the branch above.
                Me.forceBackup = False
            End If
        End Using
    End Sub
End Class
