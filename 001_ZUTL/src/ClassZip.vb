Imports Ionic.Zip
Imports Ionic.Zlib
Imports System.IO
Imports System.Text
Imports System.Windows.Forms


''' <summary>
''' Packs a list of files into one archive, either with DotNetZip in ExecuteZip or with SharpZipLib
''' in ZipFile, which can also drive a progress bar.
''' </summary>
Public Class ClassZip

    'Zip出力フォルダ(相対パス)
    Private ZipFolder As String = "."

    'Zip出力ファイル
    Private ZipFileName As String

    'Zip化するファイル名リスト
    Private ZipFileList As System.Collections.ArrayList

    'コンストラクタ
    Public Sub New(ByVal FileName As String, ByVal FileList As System.Collections.ArrayList)
        Me.ZipFileName = FileName
        ' The list is held by reference and read only when a zip method runs, so changes made
        ' before then are included.
        Me.ZipFileList = FileList
    End Sub

    '圧縮処理本体.
    Public Function ExecuteZip() As Boolean

        '圧縮処理結果.
        Dim Flag As Boolean = False

        Using zipObject As New Ionic.Zip.ZipFile(Encoding.GetEncoding("Shift_JIS"))
            '圧縮度のレベル設定.
            zipObject.CompressionLevel = CompressionLevel.BestCompression

            'エラー時は例外を送出.
            zipObject.ZipErrorAction = ZipErrorAction.Throw

            For Each FileName As String In ZipFileList
                ' Each file goes into the archive under its own folder path, so entries keep their
                ' source folder structure.
                zipObject.AddFile(FileName, System.IO.Path.GetDirectoryName(FileName))
            Next

            'Zipを保存.
            zipObject.Save(ZipFileName)
            ' Set only after Save finishes; with ZipErrorAction.Throw an unreadable file raises an
            ' exception that this method does not catch.
            Flag = True
        End Using

        Return Flag
    End Function


    Public Function ZipFile(Optional ByVal progressBar As ToolStripProgressBar = Nothing) As Boolean
        Dim Flag As Boolean = False
        Dim zipArchive As ICSharpCode.SharpZipLib.Zip.ZipFile = Nothing

        Try
            zipArchive = ICSharpCode.SharpZipLib.Zip.ZipFile.Create(Me.ZipFileName)
            ' ファイル名の間の階層構造をフォルダとして定義する.
            Dim nameTransform As New ICSharpCode.SharpZipLib.Zip.ZipNameTransform(Me.ZipFolder)

            ' プログレスバー.
            If Not progressBar Is Nothing Then
                progressBar.Minimum = 0
                ' With an empty list, Maximum is 0 and the loop below never runs.
                progressBar.Maximum = Me.ZipFileList.Count
                progressBar.Value = 0
            End If

            ' ファイル名の間の階層構造をフォルダとして定義する.
            Dim entryName As String
            For Each FileName As String In ZipFileList
                entryName = nameTransform.TransformFile(FileName)

                ' Each file gets its own update, so every file is committed to the archive before
                ' the next one is added.
                zipArchive.BeginUpdate()
                zipArchive.Add(FileName, entryName) ' ストリームに変換中のファイルを追加する.
                zipArchive.CommitUpdate()

                If Not progressBar Is Nothing Then
                    ' Keeps Value from passing Maximum, which ToolStripProgressBar rejects.
                    If progressBar.Value < progressBar.Maximum Then
                        progressBar.Value += 1
                    End If
                End If
            Next

            zipArchive.Close()

            Flag = True

        Catch ex As Exception

        Finally
            ' The archive is closed on a failed file too, so it is not left locked.
            If zipArchive IsNot Nothing Then zipArchive.Close()
        End Try

        ' False after any exception; files committed before the failure stay in the archive.
        Return Flag
    End Function

End Class
