' Backs up and restores the application's Jet database through a per-user temp folder under
' application data. Backup first compacts the live file into that folder, writing the compacted
' copy under the database's own file name, then zips that copy into the chosen archive. Restore
' closes the database, removes that same-named file, unzips the archive into the folder, copies
' the extracted file over the live database and reopens it. It then reruns the table updates and
' reloads the settings. Because both paths share the folder and file name, an archive restores
' only if it holds a file named like the live database.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility

Module ModuleBackupLuncher
    ''Compact & Repair the db
    Private Const tempDBName As String = "TempGenka.Mdb"

    '最適化
    Public Function CompactMdb(ByVal UserFolder As String, ByVal MdbName As String) As Integer
        Dim JRO As JRO.JetEngine
        Dim mdbFileName As String
        Try
            If Not System.IO.Directory.Exists(UserFolder) Then
                System.IO.Directory.CreateDirectory(UserFolder)
            End If
            If System.IO.File.Exists(UserFolder & "\" & tempDBName) Then
                ''一時ファイルがあれば削除
                System.IO.File.Delete(UserFolder & "\" & tempDBName)
            End If
            mdbFileName = System.IO.Path.GetFileName(MdbName)
            ' CompactDatabase needs its destination not to exist, so any compacted copy left by an
            ' earlier run is deleted first.
            If System.IO.File.Exists(UserFolder & "\" & mdbFileName) Then
                ''本ファイルがあれば削除
                System.IO.File.Delete(UserFolder & "\" & mdbFileName)
            End If
            Try
                ''一時ファイル作成
                System.IO.File.Copy(MdbName, UserFolder & "\" & tempDBName, True)
                JRO = New JRO.JetEngineClass
                ' Compacts from the temp copy rather than the live file, and writes the result
                ' under the live file's name inside UserFolder; that result is the file
                ' BackupLaunch zips.
                JRO.CompactDatabase("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & UserFolder & "\" & tempDBName, "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & UserFolder & "\" & mdbFileName)
                ''本ファイル作成
                System.IO.File.Copy(MdbName, UserFolder & "\" & tempDBName, True)
            Finally

            End Try
        Catch ex As Exception
            ' A failure in any step, including folder creation or copying, returns the Err code;
            ' on success the result stays at its default of 0.
            CompactMdb = Err.Number
        End Try
    End Function

    'バックアップ
    Public Function BackupLaunch(ByVal backUpFileName As String) As Boolean
        Dim ret As Integer
        Dim filename As System.Collections.ArrayList
        Dim path As String
        Dim zipObj As ZUTL.ClassZip
        Dim zipRet As Integer
        '最適化
        path = SpecialFolder(System.Environment.SpecialFolder.ApplicationData) & "\evtarex\Temp"
        ret = CompactMdb(path, mdbName)
        If ret <> 0 Then
            ' Setting Err.Number lets ErrorToString describe the code that CompactMdb returned.
            Err.Number = ret
            MsgBox("最適化に失敗しました。" & vbCr & ErrorToString(), MsgBoxStyle.Critical, "バックアップ")
            Return False
        End If

        filename = New System.Collections.ArrayList

        '書庫のファイル名をセット
        filename.Add(path & "\" & System.IO.Path.GetFileName(mdbName))
        '書庫作成オブジェクト
        zipObj = New ZUTL.ClassZip(backUpFileName, filename)
        'バックアップ
        Try
            zipRet = zipObj.ZipFile(Nothing)
        Catch ex As Exception
            Return False
        End Try
        ' Any nonzero ZipFile result counts as success, and an exception during zipping gives
        ' False.
        Return zipRet <> 0
    End Function

    'リストア
    Public Function RestoreLaunch(ByVal RestoreFileName As String) As Integer
        Dim ret As Boolean
        Dim filename As System.Collections.ArrayList
        Dim path As String
        Dim zipObj As ZUTL.ClassUnZip

        Try

            '現在のデータベースをクローズ
            DB.Close()
            path = SpecialFolder(System.Environment.SpecialFolder.ApplicationData) & "\evtarex\Temp"

            ' A compacted copy left by an earlier backup must not pass for the archive's file.
            If System.IO.File.Exists(path & "\" & System.IO.Path.GetFileName(mdbName)) Then System.IO.File.Delete(path & "\" & System.IO.Path.GetFileName(mdbName))
            '書庫のファイル名をセット
            zipObj = New ZUTL.ClassUnZip(RestoreFileName, path)

            'リストア
            filename = New System.Collections.ArrayList
            zipObj.ExecuteUnZip(filename)

            ' When the archive held no file with the live database's name, the live file is left
            ' untouched and reopened, and 1 is returned.
            If Not System.IO.File.Exists(path & "\" & System.IO.Path.GetFileName(mdbName)) Then
                DB.Open()
                Return 1
            End If

            '正常にリストアが出来た時はデータファイルを置き換え
            System.IO.File.Copy(path & "\" & System.IO.Path.GetFileName(mdbName), mdbName, True)

            'DB再オープン
            DB.Open()

            ''テーブル更新
            Call DB_Update()
            ''開放済み資産テーブル処理
            ret = DbKaitei200704Data()
            Kaitei201204 = DbKaitei201204Data()

            ''環境設定読み込み
            Call SetKihon()

            ' The title shows the operating year either as a Western year or in era format
            ' ("ggge"), depending on the loaded settings; any other mode leaves the title as it
            ' was.
            If YearInputMode = enumYearInputMode.Seireki Then '西暦

                ''Get OperateYear
                MDIForm.lblTitle.Text = "減価償却管理システム　処理年度 " & CStr(OperateYear) & "年"

            ElseIf YearInputMode = enumYearInputMode.Gengou Then '和暦

                ''Get OperateYear
                MDIForm.lblTitle.Text = "減価償却管理システム　処理年度 " & VB6.Format(CStr(OperateYear) & "/1/1", "ggge") & "年"

            End If
            ' Restore reports 0 only here; every failure path returns 1.
            Return 0

        Catch ex As Exception
            ' Reopens the database after any exception, so the application keeps a connection even
            ' when the restore is abandoned.
            DB.Open()
            Return 1
        End Try

    End Function

End Module
