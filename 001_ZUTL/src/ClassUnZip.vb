Imports Ionic.Zip
Imports System.IO
Imports System.Text

''' <summary>
''' Extracts one archive into one folder, either flattened with DotNetZip or with its folders kept
''' with SharpZipLib; each method returns a success flag.
''' </summary>
Public Class ClassUnZip

    Private UnZipFolder As String = ""

    Private ZipFileName As String = ""


    ''' <summary>
    ''' Both paths are stored as given and not checked, so a missing archive fails only when an
    ''' extraction method runs.
    ''' </summary>
    Public Sub New(ByVal _zipFileName As String, ByVal _UnZipFolder As String)
        Me.ZipFileName = _zipFileName
        Me.UnZipFolder = _UnZipFolder
    End Sub


    '解凍実行
    Public Function ExecuteUnZip(ByRef FileList As System.Collections.ArrayList) As Boolean

        Dim flag As Boolean = False

        Dim zipReadOptions As ReadOptions = New ReadOptions()
        ' Entry names are decoded as Shift_JIS, so names written with that code page come out
        ' readable.
        zipReadOptions.Encoding = Encoding.GetEncoding("Shift_JIS")

        '解凍対象 Zipエントリ情報を読み込む.
        Using zipObject As ZipFile = ZipFile.Read(Me.ZipFileName, zipReadOptions)
            zipObject.ExtractExistingFile = Ionic.Zip.ExtractExistingFileAction.OverwriteSilently
            ' Folder parts of entry names are dropped, so entries a/x.txt and b/x.txt both land on
            ' UnZipFolder\x.txt, and the one extracted last remains.
            zipObject.FlattenFoldersOnExtract = True

            If zipObject.Count > 0 Then
                For Each entryObject In zipObject
                    ' The file that the flattened extraction writes, inside the folder.
                    If System.IO.File.Exists(Path.Combine(Me.UnZipFolder, Path.GetFileName(entryObject.FileName))) Then
                        System.IO.File.Delete(Path.Combine(Me.UnZipFolder, Path.GetFileName(entryObject.FileName)))
                    End If
                    entryObject.Extract(Me.UnZipFolder, Ionic.Zip.ExtractExistingFileAction.OverwriteSilently)
                    ' Records the name as stored in the archive, folder part included, not the
                    ' flattened path on disk; FileList must already exist.
                    FileList.Add(entryObject.FileName)
                Next

                ' True only when the archive had entries; an empty archive returns False, and
                ' errors are not caught here but reach the caller.
                flag = True
            End If
        End Using

        Return flag
    End Function


    ''' <summary>
    ''' Keeps each entry's folders under UnZipFolder; this method leaves FileList untouched and
    ''' turns any exception into a False return.
    ''' </summary>
    Public Function UnZipFile(ByRef FileList As System.Collections.ArrayList) As Boolean
        Dim Flag As Boolean = False

        Dim entry As ICSharpCode.SharpZipLib.Zip.ZipEntry
        Dim zipArchive As ICSharpCode.SharpZipLib.Zip.ZipFile = Nothing
        Try
            ' ZIPファイル名を絶対パスで指定する.
            zipArchive = New ICSharpCode.SharpZipLib.Zip.ZipFile(Me.ZipFileName)

            For Each entry In zipArchive
                If Not entry Is Nothing Then
                    ' Directory entries are skipped; their folders are created from the file
                    ' entries inside them.
                    If entry.IsFile Then

                        ' 解凍するファイルは相対パスとされているので.
                        ' 解凍処理側で相対パスを絶対パスに変換して解凍終了後に設定する.
                        Dim fileName As String = Path.GetFileName(entry.Name)

                        ' フォルダを作成する.
                        Dim directoryName As String = Path.Combine(Me.UnZipFolder, Path.GetDirectoryName(entry.Name))
                        ' An entry whose name leads out of the folder (.. or a rooted name) stops the extraction.
                        If Not Path.GetFullPath(Path.Combine(directoryName, fileName)).StartsWith(Path.GetFullPath(Me.UnZipFolder).TrimEnd(Path.DirectorySeparatorChar) & Path.DirectorySeparatorChar, StringComparison.Ordinal) Then
                            ' With UnZipFolder C:\out, entry ../x.txt resolves to C:\x.txt and
                            ' fails the prefix test; the added separator keeps C:\out2 from
                            ' passing, and files already written stay.
                            Throw New IOException("The entry leads out of the folder: " & entry.Name)
                        End If
                        ' Creates every missing level of the entry's folder and leaves an existing
                        ' folder as it is.
                        Directory.CreateDirectory(directoryName)

                        ' 保存実体がとしてのファイル名を絶対パスとする.
                        Dim absoluteFilePath As String = Path.Combine(directoryName, fileName)

                        ' ストリームを使用してデータを解凍する.
                        Using inputStream As Stream = zipArchive.GetInputStream(entry), outputStream As New FileStream(absoluteFilePath, FileMode.Create, FileAccess.Write)

                            ' 入力ストリームから出力ストリームに新しいデータブロックをコピーする.
                            Dim data(2047) As Byte
                            Dim size As Integer
                            While True
                                ' Copies in 2048-byte blocks; Read returns 0 only at the end of
                                ' the entry, and FileMode.Create has already truncated any
                                ' existing file.
                                size = inputStream.Read(data, 0, data.Length)
                                If size = 0 Then Exit While
                                outputStream.Write(data, 0, size)
                            End While

                            ' ストリームを閉じる.
                        End Using
                    End If
                End If
            Next
            zipArchive.Close()

            ' Reached only when every entry was written, so any exception leaves Flag False.
            Flag = True

        Catch ex As Exception

        Finally
            ' The archive is closed on a failed entry too, so it is not left locked.
            If zipArchive IsNot Nothing Then zipArchive.Close()
        End Try

        Return Flag
    End Function

End Class
