' Main MDI window of the depreciation system, hosting one work screen at a time inside its client
' area. MDIChildShow keeps the current screen in ModuleShare.MdiChildForm and swaps in a new one.
' A menu click closes every open child, sets SubMenuMode where the shared submenu form is used,
' opens the chosen screen and highlights its button. Load sets the title, version and menu
' availability. Shown publishes the form through ModuleShare, and closing the window closes the
' shared DB connection.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Class MDIFormMain

    Public KeiriKubunCount As Integer = 0


    Private Sub comClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) _
            Handles comClose.Click
        Me.Close()
    End Sub


    ''' <summary>
    ''' The new form is registered and shown before the previous child is closed and disposed. When
    ''' the old form's close handlers run, ModuleShare.MdiChildForm already points at the new
    ''' screen.
    ''' </summary>
    Public Sub MDIChildShow(ByVal frm As System.Windows.Forms.Form, ByVal mdi As System.Windows.Forms.Form)

        Dim old_child As System.Windows.Forms.Form
        old_child = ModuleShare.MdiChildForm
        ModuleShare.MdiChildForm = frm

        ModuleShare.MdiChildForm.MdiParent = mdi
        frm.Show()

        If Not old_child Is Nothing Then
            old_child.Close()
            old_child.Dispose()
        End If

    End Sub

    Private Sub comMenu_Click(ByVal sender As System.Object, ByVal eventArgs As System.EventArgs) _
            Handles comMenu.Click

        Dim intIndex As Integer
        Dim childFrm As Form

        ' Position of the clicked button within the comMenu control array, from 0 to 5.
        intIndex = comMenu.GetIndex(CType(sender, System.Windows.Forms.Button))

        'メディで開いている全てのフォームを閉じる
        For Each childFrm In Me.MdiChildren
            childFrm.Close()
            childFrm.Dispose()
        Next childFrm

        ' Children are closed before this check, so clicking a disabled button still empties the
        ' work area.
        If Not comMenu(intIndex).Enabled Then Exit Sub

        Select Case intIndex
            Case 0 '資産登録
                MDIChildShow(New frmInp_List, Me)
            Case 1 '帳票出力

                ' Cases 1, 4 and 5 open the same frmSubMenu and differ only in the SubMenuMode set
                ' before it is created.
                SubMenuMode = enumSubMenuMode.Report '帳票出力

                MDIChildShow(New frmSubMenu, Me)
            Case 2 '伝票作成
                MDIChildShow(New frmDen_Set, Me)
            Case 3 '更新処理
                MDIChildShow(New frmRenew, Me)
            Case 4 '基本マスター登録

                SubMenuMode = enumSubMenuMode.MasterWork '基本マスター登録
                MDIChildShow(New frmSubMenu, Me)

            Case 5 '保　守
                SubMenuMode = enumSubMenuMode.Maintenance '保　守
                MDIChildShow(New frmSubMenu, Me)

        End Select

        ' Every button is reset to the default colour first, so only the clicked one stays
        ' highlighted.
        For lngLoopCnt As Integer = 0 To 5
            comMenu(lngLoopCnt).BackColor = System.Drawing.SystemColors.Control
        Next

        comMenu(intIndex).BackColor = System.Drawing.ColorTranslator.FromOle(&HFFD9D9)
        ' The whole button panel is disabled while a screen is open.
        Me.PanelBottuns.Enabled = False
    End Sub

    Public Sub SetTitle()
        If YearInputMode = enumYearInputMode.Seireki Then

            Me.lblTitle.Text = "減価償却管理システム　処理年度 " & OperateYear & "年"

        ElseIf YearInputMode = enumYearInputMode.Gengou Then

            ' Formats 1 January of the year with "ggge", which gives the era name and era year.
            ' For example, 2020 becomes 令和2.
            Me.lblTitle.Text = "減価償却管理システム　処理年度 " & VB6.Format(OperateYear & "/1/1", "ggge") & "年"

        End If

    End Sub

    Private Sub MDIFormMain_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) _
        Handles MyBase.Load

        SetTitle()
        Me.lblVersion.Text = "ﾊﾞｰｼﾞｮﾝ " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Revision
        STDMod1.CenteringMDIForm(Me)

        KeiriKubunCount = GetKeiriKubunCount()
        '0件の場合用途マスタを一時使用停止(資産登録、伝票作成、年度更新)にする
        If KeiriKubunCount = 0 Then
            MainMenuEnable(Me, False)
        Else
            MainMenuEnable(Me, True)
        End If

    End Sub

    Private Sub MDIFormMain_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        Dim Cancel As Boolean = eventArgs.Cancel
        Dim UnloadMode As System.Windows.Forms.CloseReason = eventArgs.CloseReason

        eventArgs.Cancel = Cancel

    End Sub

    Private Sub MDIFormMain_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Resize
        ' Below this height the close button keeps its current position.
        If Me.Height > 466 Then
            Me.comClose.Top = Me.Height - Me.comClose.Height - 120
        End If

        ' The status bar is split 80/20. For example, a width of 1000 gives items of 800 and 200.
        Me.StatusBar1.Items(0).Width = Me.Width * 0.8
        Me.StatusBar1.Items(1).Width = Me.Width * (1 - 0.8)

    End Sub

    Private Sub MDIFormMain_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown

        ' The shared reference is set on Shown rather than Load, so it is filled only once the
        ' window is first displayed.
        ModuleShare.MDIForm = Me

        ViewSisetuName()

    End Sub

    ''' <summary>
    ''' MDI子に一旦スクロール情報を戻す: the client area is laid out again so that its scroll
    ''' bars follow the child's grid.
    ''' </summary>
    Public Sub ScrollInfoSetControl(ByVal target As ScrollNames)
        GetMdiClient(Me).PerformLayout()
    End Sub

    Public Sub ViewSisetuName()

        ' An empty or all-blank office name hides the panel.
        If BranchOfficeName.Trim.Length = 0 Then
            PanelShisetuName.Visible = False
        Else
            PanelShisetuName.Visible = True
            LabelShisetuName.Text = "施設名：【" & BranchOfficeName.Trim & "】"
        End If

    End Sub

    Private Sub PanelTitle_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles PanelTitle.Resize


        Dim obj As Panel = CType(sender, Panel)

        ''横中央位置
        lblTitle.Left = (obj.Width - lblTitle.Width) / 2
        '上部
        lblTitle.Top = 0
        lblTitle.Height = obj.Height

        lblVersion.Left = (obj.Width) - lblVersion.Width - 20

        lblVersion.Top = (obj.Height) - lblVersion.Height


    End Sub

    Private Sub MDIFormMain_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' DB is closed and cleared only when the main window has closed.
        DB.Close()
        DB = Nothing

    End Sub
End Class
