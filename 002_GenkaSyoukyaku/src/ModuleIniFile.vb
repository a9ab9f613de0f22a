Module ModuleIniFile

    ''' <summary>
    ''' This path starts in the program folder. GetiniFile and PutiniFile replace it with the
    ''' per-user application data path on every call.
    ''' </summary>
    Public UseIniPathName As String = My.Application.Info.DirectoryPath & "\" & IniFileName

    '共通項目
    'ユーザー環境フォルダを使うためのフォルダ名
    Public Const IniFolderName As String = "evtarex"
    Public Const IniFileName As String = "genka.ini"

    'ターゲットファイルセクション
    Public Const SEC_TARGETFILES As String = "TargetFiles"
    Public Const KEY_DATANAME As String = "DataName"

    'バックアップセクション
    Public Const SEC_BACKUP As String = "Backup"
    Public Const KEY_BACKUPNAME As String = "BackupFileName"
    Public Const KEY_BACKUPTIME As String = "BackupTime"

    '伝表セクション
    Public Const SEC_DENPYO As String = "Denpyo"
    Public Const KEY_MONTH As String = "Month"


    ''' <summary>
    ''' Returns the character count from the API. When it is 0 the key is missing or empty, and
    ''' rbuff is left as it was. The 255-character buffer limits a value to 254 characters.
    ''' </summary>
    Public Function GetiniFile(ByRef lpszSection As String, ByRef lpszKey As String, ByRef rbuff As String) As Integer
        Dim Buff As String = Space(255)
        Dim ret As Integer
        Dim res As String
        'ini ファイルパス取得
        res = SpecialFolder(26) 'CSIDL_APPDATA
        UseIniPathName = res & "\" & IniFolderName & "\" & IniFileName
        'size取得
        ret = 0
        GetiniFile = 1
        ret = STDMod1.GetPrivateProfileString(lpszSection, lpszKey, "", Buff, 255, UseIniPathName)
        If ret <> 0 Then
            GetiniFile = 0
            rbuff = ""
            ' The buffer is padded with spaces, so the value is cut at the terminating null.
            rbuff = Microsoft.VisualBasic.Left(Buff, InStr(Buff, vbNullChar) - 1)
        End If
        GetiniFile = ret
    End Function

    Public Function PutiniFile(ByRef lpszSection As String, ByRef lpszKey As String, ByVal rbuff As String) As Integer
        Dim ret As Integer
        Dim res As String

        res = SpecialFolder(26)
        UseIniPathName = res & "\" & IniFolderName & "\" & IniFileName

        ' WritePrivateProfileString creates the file but not its folder, so the folder is made
        ' first.
        If Not System.IO.Directory.Exists(System.IO.Path.GetDirectoryName(UseIniPathName)) Then
            '設定ファイルが存在しない時、作成
            System.IO.Directory.CreateDirectory(System.IO.Path.GetDirectoryName(UseIniPathName))
        End If

        '実行
        ret = 0
        PutiniFile = 1
        ret = STDMod1.WritePrivateProfileString(lpszSection, lpszKey, rbuff, UseIniPathName)
        ' Nonzero means the write succeeded.
        PutiniFile = ret
    End Function

End Module
