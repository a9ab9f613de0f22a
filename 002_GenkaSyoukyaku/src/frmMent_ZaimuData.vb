' Lets the user choose the depreciation database file and the financial accounting data file, and
' applies both choices on OK. Load copies the globals mdbName and ZaimuData into the two text
' boxes, and the TextChanged handlers set PathChanged only after loading has finished. Choosing a
' new depreciation file test-opens it on a separate connection and reverts the box if the open
' fails. OK switches the shared DB connection, writes the path to the ini file and refreshes the
' main window, then stores the financial path in the global and in user settings. Cancel offers to
' save when a path changed, and any close reopens the maintenance sub menu.
Option Strict Off
Option Explicit On
Imports ADODB
Imports VB = Microsoft.VisualBasic


Friend Class frmMent_ZaimuData
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Stays False while Load fills the text boxes, so those assignments don't count as user
    ''' changes and Activated doesn't move focus early.
    ''' </summary>
    Private FormLoaded As Boolean = False
    ''' <summary>
    ''' Set by either text box's TextChanged once loading is done; comCancel_Click reads it to
    ''' decide whether to offer saving before closing.
    ''' </summary>
    Private PathChanged As Boolean
    ''' <summary>
    ''' Captured from mdbName when the form is created. Comparing the box with it decides whether OK
    ''' must reconnect, and it is the value a failed test restores.
    ''' </summary>
    Private InitGenkaDataPath As String = mdbName
    Private Sub comCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comCancel.Click
        If PathChanged = True Then
            Dim ans As MsgBoxResult = MsgBox("償却または財務データの場所が変更されています。" & vbCrLf & _
                                         "登録して終了しますか？", MsgBoxStyle.Exclamation Or MsgBoxStyle.YesNoCancel, "財務データの場所")
            ' Yes applies the paths through comOk_Click, which closes the form itself. No falls
            ' through and closes without saving. Cancel leaves the form open.
            Select Case ans
                Case MsgBoxResult.Yes
                    comOk_Click(comOk, New System.EventArgs())
                Case MsgBoxResult.Cancel
                    Exit Sub
            End Select
        End If
        Me.Close()
    End Sub

    Private Sub comZaimuGetPath_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comZaimuGetPath.Click
        OpenDialog1.Filter = "財務会計データ*.mdb|DB_KAIKEI.mdb"

        ' The box holds the file's full path; the dialog starts in its folder.
        OpenDialog1.InitialDirectory = If(txtZaimuDataPath.Text = "", "", System.IO.Path.GetDirectoryName(txtZaimuDataPath.Text))
        If OpenDialog1.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            txtZaimuDataPath.Text = OpenDialog1.FileName
        End If
    End Sub

    Private Sub comOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comOk.Click
        Dim sw As New Stopwatch
        ' The shared connection is switched only when the depreciation path differs from the one
        ' at form creation; otherwise only the financial path is saved.
        If InitGenkaDataPath <> txtGenkaDataPath.Text Then
            ' mdbName is updated only after the open and the ini write succeed, so on failure it
            ' still names the previous file.
            DB.Close()
            Dim msgdlg As frmConnectMessage
            Try
                msgdlg = New frmConnectMessage
                Try
                    '接続中メッセージボックスの位置と大きさを決定する。
                    msgdlg.StartPosition = FormStartPosition.CenterScreen
                    msgdlg.LabelMessage.Text = "減価償却データへの接続を確認しています。"
                    msgdlg.TopMost = True
                    msgdlg.Show()
                    sw.Start()
                    System.Windows.Forms.Application.DoEvents()
                    DB.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & _
                                         txtGenkaDataPath.Text)
                    PutiniFile("TargetFiles", "DataName", txtGenkaDataPath.Text)
                    mdbName = txtGenkaDataPath.Text
                    SetKihon()
                    MDIForm.SetTitle()
                    MDIForm.ViewSisetuName()
                Finally
                    ' Keeps the connecting message on screen for at least two seconds, even when
                    ' the open is quick. Seconds is the whole-second part, so an elapsed time of
                    ' 1.9 s still loops.
                    Do While sw.Elapsed.Seconds < 2
                    Loop
                    msgdlg.Close()
                    msgdlg.Dispose()
                    System.Windows.Forms.Application.DoEvents()
                End Try
            Catch ex As Exception
                ' Reopens the previous database when the new open failed and left the connection
                ' closed; the financial path below is still saved.
                If DB.State = ObjectStateEnum.adStateClosed Then
                    DB.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & mdbName)
                End If
                MessageBox.Show(Me, "減価償却のデータベースへの接続が失敗しました。" & System.Environment.NewLine & ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
        ' Runs whether or not the reconnection succeeded. It stores the financial path in the
        ' global and in the application's registry settings under FILES/ZAIMU_DATA.
        ZaimuData = txtZaimuDataPath.Text
        SaveSetting(My.Application.Info.AssemblyName, "FILES", "ZAIMU_DATA", txtZaimuDataPath.Text)
        Me.Close()
    End Sub

    Private Sub frmMant_ZaimuData_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated
        If FormLoaded Then
            ' Focus goes to Cancel on every activation after loading.
            comCancel.Focus()
        End If

    End Sub

    Private Sub frmMant_ZaimuData_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Load
        txtGenkaDataPath.Text = mdbName
        txtZaimuDataPath.Text = ZaimuData
        PathChanged = False
        CenteringForm(Me)
        FormLoaded = True

    End Sub

    Private Sub frmMant_ZaimuData_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' Cancel is read and written back unchanged, so this handler never blocks closing; it only
        ' reopens the sub menu in maintenance mode inside the MDI parent.
        Dim Cancel As Boolean = eventArgs.Cancel
        Dim UnloadMode As System.Windows.Forms.CloseReason = eventArgs.CloseReason

        SubMenuMode = enumSubMenuMode.Maintenance
        frmSubMenu.MdiParent = MDIForm
        frmSubMenu.Show()

        eventArgs.Cancel = Cancel

    End Sub

    Private Sub txtDataPath_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtZaimuDataPath.TextChanged
        If FormLoaded Then
            PathChanged = True
        End If
    End Sub

    Private Sub comGenkaGetPath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comGenkaGetPath.Click
        Dim sw As New Stopwatch
        OpenDialog1.Filter = "減価償却データ*.mdb|Syoukyaku.mdb"
        ' Unlike the financial button, this call expects the box to hold a path already, which
        ' Load supplies from mdbName.
        OpenDialog1.InitialDirectory = System.IO.Path.GetDirectoryName(txtGenkaDataPath.Text)
        Dim ret As System.Windows.Forms.DialogResult = OpenDialog1.ShowDialog(Me)
        Application.DoEvents()
        If ret = Windows.Forms.DialogResult.OK Then
            txtGenkaDataPath.Text = OpenDialog1.FileName
            ' The new file is test-opened on its own connection, so the shared DB stays untouched
            ' until OK. The message dialog uses the same two-second minimum as comOk_Click.
            If InitGenkaDataPath <> txtGenkaDataPath.Text Then
                Dim TestDB As Connection = New Connection
                Dim msgdlg As frmConnectMessage
                Try
                    msgdlg = New frmConnectMessage
                    Try
                        '接続中メッセージボックスの位置と大きさを決定する。
                        msgdlg.StartPosition = FormStartPosition.CenterScreen
                        msgdlg.LabelMessage.Text = "減価償却データへの接続を確認しています。"
                        msgdlg.TopMost = True
                        msgdlg.Show()
                        sw.Start()
                        System.Windows.Forms.Application.DoEvents()
                        TestDB.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & _
                                           txtGenkaDataPath.Text)
                        txtGenkaDataPath.Text = txtGenkaDataPath.Text
                    Finally
                        Do While sw.Elapsed.Seconds < 2
                        Loop
                        msgdlg.Close()
                        msgdlg.Dispose()
                        System.Windows.Forms.Application.DoEvents()
                    End Try
                Catch ex As Exception
                    MessageBox.Show(Me, "減価償却のデータベースへの接続に失敗しました。" & System.Environment.NewLine & _
                                    "データベース先を変更することはできませんでした。" & System.Environment.NewLine & _
                                    ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    ' A failed test puts back the path from form creation. The change still fires
                    ' TextChanged, so PathChanged becomes True.
                    txtGenkaDataPath.Text = InitGenkaDataPath
                Finally
                    ' The test connection is closed whether or not the open succeeded, because it
                    ' exists only to check that the file can be opened.
                    If TestDB.State <> ObjectStateEnum.adStateClosed Then
                        TestDB.Close()
                    End If

                End Try
            End If
        End If
    End Sub

    Private Sub txtGenkaDataPath_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtGenkaDataPath.TextChanged
        If FormLoaded Then
            PathChanged = True
        End If

    End Sub
End Class
