''' <summary>
''' Reads and writes key=value settings in genka.ini, kept in the IniFolderName folder under the
''' path SpecialFolder(CSIDL_APPDATA) returns. GetiniFile and PutiniFile each reset UseIniPathName
''' to that path, load the whole file as Shift_JIS lines through ReadIniLines and locate the key
''' with FindIniKey. PutiniFile then edits that list and writes every line back. Nothing is cached,
''' so each call sees the file as it is on disk.
''' </summary>
Module ModuleIniFile

    ''' <summary>
    ''' Starts at the program folder, but both public functions overwrite it before any file access,
    ''' so this value is only seen by code that reads it first.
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
    ''' Returns the length of the value found, at most 254, and then rbuff holds it; a missing key,
    ''' section or file, or an empty value, returns 0 and leaves rbuff unchanged.
    ''' </summary>
    Public Function GetiniFile(ByRef lpszSection As String, ByRef lpszKey As String, ByRef rbuff As String) As Integer
        Dim Buff As String = Space(255)
        Dim ret As Integer
        'ini ファイルパス取得
        UseIniPathName = SpecialFolder(CSIDL_APPDATA) & "\" & IniFolderName & "\" & IniFileName
        'size取得
        ret = 0
        GetiniFile = 1
        Dim lines As List(Of String) = ReadIniLines()
        Dim idx As Integer = FindIniKey(lines, lpszSection, lpszKey, 0)
        If idx >= 0 Then
            ' Takes the text after the first = on the line, trimmed: "DataName = a=b.mdb" yields
            ' "a=b.mdb" and a length of 7.
            Buff = Microsoft.VisualBasic.Left(Mid(lines(idx), InStr(lines(idx), "=") + 1).Trim, 254)
            ret = Len(Buff)
        End If
        If ret <> 0 Then
            GetiniFile = 0
            rbuff = Buff
        End If
        GetiniFile = ret
    End Function

    ''' <summary>
    ''' Returns 1 after the file is written; file errors are not caught and reach the caller.
    ''' </summary>
    Public Function PutiniFile(ByRef lpszSection As String, ByRef lpszKey As String, ByVal rbuff As String) As Integer
        Dim ret As Integer

        UseIniPathName = SpecialFolder(CSIDL_APPDATA) & "\" & IniFolderName & "\" & IniFileName

        If Not System.IO.Directory.Exists(System.IO.Path.GetDirectoryName(UseIniPathName)) Then
            '設定ファイルが存在しない時、作成
            System.IO.Directory.CreateDirectory(System.IO.Path.GetDirectoryName(UseIniPathName))
        End If

        '実行
        ret = 0
        PutiniFile = 1
        Dim lines As List(Of String) = ReadIniLines()
        Dim sectionEnd As Integer = -1
        ' sectionEnd comes back ByRef and decides where a new key goes when the key is absent.
        Dim idx As Integer = FindIniKey(lines, lpszSection, lpszKey, sectionEnd)
        If idx >= 0 Then
            ' The whole line is replaced, so the spacing around = in the old line is not kept.
            lines(idx) = lpszKey & "=" & rbuff
        ElseIf sectionEnd >= 0 Then
            ' Inserted right after the section's last non-blank line, so it lands before any blank
            ' lines that follow.
            lines.Insert(sectionEnd, lpszKey & "=" & rbuff)
        Else
            ' Section not found: a new header and the key are appended at the end of the file.
            lines.Add("[" & lpszSection & "]")
            lines.Add(lpszKey & "=" & rbuff)
        End If
        System.IO.File.WriteAllLines(UseIniPathName, lines, System.Text.Encoding.GetEncoding("Shift_JIS"))
        ret = 1
        PutiniFile = ret
    End Function

    Private Function ReadIniLines() As List(Of String)
        ' No file gives an empty list, so reads return 0 and a write starts a new file.
        If Not System.IO.File.Exists(UseIniPathName) Then
            Return New List(Of String)
        End If
        Return New List(Of String)(System.IO.File.ReadAllLines(UseIniPathName, System.Text.Encoding.GetEncoding("Shift_JIS")))
    End Function

    ''' <summary>
    ''' Returns the line index of the key in the section, or -1. sectionEnd gets the index after the
    ''' section's last line, or -1 when the section is missing. Names ignore case, as in Windows.
    ''' </summary>
    Private Function FindIniKey(ByVal lines As List(Of String), ByVal section As String, ByVal key As String, ByRef sectionEnd As Integer) As Integer
        Dim inSection As Boolean = False
        sectionEnd = -1
        For i As Integer = 0 To lines.Count - 1
            Dim line As String = lines(i).Trim
            If line.StartsWith("[") Then
                ' The whole trimmed line must match, so a header with trailing text does not start
                ' the section; a later header with the same name starts matching again.
                inSection = (String.Compare(line, "[" & section & "]", True) = 0)
                If inSection Then sectionEnd = i + 1
            ElseIf inSection AndAlso line <> "" Then
                sectionEnd = i + 1
                ' The key is the text before the first =, trimmed; a line with no = is compared
                ' whole.
                If String.Compare(Trim(Split(line, "=")(0)), key, True) = 0 Then
                    Return i
                End If
            End If
        Next
        Return -1
    End Function

End Module
