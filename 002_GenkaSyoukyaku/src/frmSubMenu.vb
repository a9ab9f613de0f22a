' A submenu form that reuses one array of buttons (indices 0 to 8) for three menus, chosen by the
' shared SubMenuMode value. On load, SetCaption gives each used button its text and image and
' hides the rest. A click closes the submenu and then opens the form that matches that index as a
' child of MDIForm. The index-to-label layout in SetCaption and the index-to-form cases in
' comButton_Click must be kept in step, since both rely only on button position.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

#Region "フォーム(frmSubMenu)"
Friend Class frmSubMenu
    Inherits System.Windows.Forms.Form

#Region "サブメニューボタンクリック"
    Private Sub comButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comButton.Click

        ' GetIndex turns the sender into its position in the control array, so the same handler
        ' serves every button.
        Dim Index As Integer = comButton.GetIndex(eventSender)
        ' The rest of the handler still runs after Close returns, so the chosen form opens once
        ' the submenu has gone.
        Me.Close()
        ' SubMenuMode is read here and again in SetCaption; if it changed between load and click,
        ' a button's label and the form it opens would no longer agree.
        Select Case SubMenuMode
            ' In NONE mode a click only closes the submenu.
            Case enumSubMenuMode.NONE
            Case enumSubMenuMode.MasterWork
                Select Case Index
                    Case 0
                        Dim fm As New frmMas_Basic()  '基本情報マスター
                        fm.MdiParent = MDIForm
                        fm.Show()
                    Case 1
                        Dim fm As New frmMas_Rate()  '償却率マスター
                        fm.MdiParent = MDIForm
                        fm.Show()
                    Case 2
                        Dim fm As New frmMas_Kubun  'サービス区分
                        fm.MdiParent = MDIForm
                        fm.Show()
                    Case 3
                        Dim fm As New frmMas_Kamoku()  '科目マスター
                        fm.MdiParent = MDIForm
                        fm.Show()
                    Case 4
                        Dim fm As New frmMas_KisyuZan() '期首残マスター
                        fm.MdiParent = MDIForm
                        fm.Show()
                    Case 5
                        Dim fm As New frmMas_Denpyo()   '伝票作成マスター
                        fm.MdiParent = MDIForm
                        fm.Show()
                End Select
            ' Only indices 0 to 4 are handled here; SetCaption hides buttons 5 to 8 in this mode.
            Case enumSubMenuMode.Report
                Select Case Index
                    Case 0
                        Dim fm As New frmRpt_Master() '管理台帳
                        fm.MdiParent = MDIForm
                        fm.Show()
                    Case 1
                        Dim fm As New frmRpt_Zouka() '増加額内訳表
                        fm.MdiParent = MDIForm
                        fm.Show()
                    Case 2
                        Dim fm As New frmRpt_Gensyou() '減少額内訳表
                        fm.MdiParent = MDIForm
                        fm.Show()
                    Case 3
                        Dim fm As New frmRpt_Total() '集計表
                        fm.MdiParent = MDIForm
                        fm.Show()
                    Case 4
                        Dim fm As New frmRpt_KyotenMeisai '拠点別内訳
                        fm.MdiParent = MDIForm
                        fm.Show()
                End Select
            ' Indices 2 and 3 have no case; SetCaption hides those buttons, so any click here
            ' comes from 0, 1, 4 or 5.
            Case enumSubMenuMode.Maintenance
                Select Case Index
                    Case 0
                        ' Backup and restore share frmMent_Backup; buttons 0 and 1 differ only in
                        ' the Mode value set before Show.
                        Dim fm As frmMent_Backup = New frmMent_Backup
                        fm.Mode = frmMent_Backup.enumMode.Backup
                        fm.MdiParent = MDIForm
                        fm.Show()

                    Case 1
                        Dim fm As frmMent_Backup = New frmMent_Backup
                        fm.Mode = frmMent_Backup.enumMode.Restore
                        fm.MdiParent = MDIForm
                        fm.Show()

                    Case 4
                        Dim fm As frmMent_ZaimuData = New frmMent_ZaimuData
                        fm.MdiParent = MDIForm
                        fm.Show()

                    Case 5
                        Dim fm As frmMent_Initializes = New frmMent_Initializes
                        fm.MdiParent = MDIForm
                        fm.Show()

                End Select

        End Select
    End Sub
#End Region

#Region "閉じるをクリック"
    Private Sub comClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comClose.Click
        ' Closing raises FormClosing, where comClose being the active control brings the main form
        ' back.
        Me.Close()
    End Sub
#End Region

#Region "フォーム・ロード"
    Private Sub frmSubMenu_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        '** キャプション **
        Call SetCaption()
        Call CenteringForm(Me)
    End Sub
#End Region

#Region "キャプション設定"
    ''' <summary>
    ''' Each mode sets the window title plus text and image per visible button. NONE leaves the
    ''' buttons as they are, with their designer defaults.
    ''' </summary>
    Private Sub SetCaption()
        Select Case SubMenuMode
            Case enumSubMenuMode.NONE
            Case enumSubMenuMode.MasterWork
                Me.Text = "基本マスター登録メニュー"
                Me.comButton(0).Text = "基本情報登録"
                Me.comButton(0).Image = My.Resources.ico101.ToBitmap
                Me.comButton(1).Text = "償却率マスター"
                Me.comButton(1).Image = My.Resources.ico102.ToBitmap
                Me.comButton(2).Text = "サービス区分登録"
                Me.comButton(2).Image = My.Resources.ico103.ToBitmap
                Me.comButton(3).Text = "科目マスター"
                Me.comButton(3).Image = My.Resources.ico104.ToBitmap
                Me.comButton(4).Text = "財務コード設定"
                Me.comButton(4).Image = My.Resources.ico105.ToBitmap
                Me.comButton(5).Text = "伝票作成設定"
                Me.comButton(5).Image = My.Resources.ico106.ToBitmap
                ' Hiding 6 to 8 leaves buttons 0 to 5, the same indices the MasterWork cases
                ' handle.
                Me.comButton(6).Visible = False
                Me.comButton(7).Visible = False
                Me.comButton(8).Visible = False
            Case enumSubMenuMode.Report
                Me.Text = "帳票出力メニュー"
                Me.comButton(0).Text = "管理台帳"
                Me.comButton(0).Image = My.Resources.ico201.ToBitmap
                Me.comButton(1).Text = "増加額内訳表"
                Me.comButton(1).Image = My.Resources.ico202.ToBitmap
                Me.comButton(2).Text = "減少額内訳表"
                Me.comButton(2).Image = My.Resources.ico203.ToBitmap
                Me.comButton(3).Text = "集　計　表"
                Me.comButton(3).Image = My.Resources.ico204.ToBitmap
                Me.comButton(4).Text = "資産明細書"
                Me.comButton(4).Image = My.Resources.ico201.ToBitmap

                ' Buttons 5 to 8 are hidden so the visible set stays within the Report cases 0 to
                ' 4.
                Me.comButton(5).Visible = False
                Me.comButton(6).Visible = False
                Me.comButton(7).Visible = False
                Me.comButton(8).Visible = False
            Case enumSubMenuMode.Maintenance
                Me.Text = "保　守"

                Me.comButton(0).Text = "バックアップ"
                Me.comButton(0).Image = My.Resources.ico301.ToBitmap

                Me.comButton(1).Text = "リストア"
                Me.comButton(1).Image = My.Resources.ico302.ToBitmap
                Me.comButton(4).Text = "データの場所"
                Me.comButton(4).Image = My.Resources.ico304.ToBitmap

                Me.comButton(5).Text = "初期化"
                Me.comButton(5).Image = My.Resources.ico305.ToBitmap

                ' Buttons 2 and 3 are hidden rather than renumbered, so data location and
                ' initialize keep indices 4 and 5 as the click handler expects.
                Me.comButton(2).Visible = False
                Me.comButton(3).Visible = False
                Me.comButton(6).Visible = False
                Me.comButton(7).Visible = False
                Me.comButton(8).Visible = False

        End Select

    End Sub
#End Region

#Region "フォームアンロード"
    Private Sub frmSubMenu_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Cancel is read and written back unchanged, so this handler never stops the form from
        ' closing.
        Dim Cancel As Boolean = eventArgs.Cancel
        Dim UnloadMode As System.Windows.Forms.CloseReason = eventArgs.CloseReason
        ' The main form is reactivated only when the close came from comClose. After a submenu
        ' button click, that button is the active control instead, so the newly opened child form
        ' is left in front.
        If Me.ActiveControl Is comClose Then
            ModuleApplication.MainFormActive()
        End If
        eventArgs.Cancel = Cancel
    End Sub
#End Region

End Class
#End Region
