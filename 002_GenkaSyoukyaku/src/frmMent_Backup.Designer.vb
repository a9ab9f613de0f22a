<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMent_Backup
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMent_Backup))
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.LabelStatus = New System.Windows.Forms.Label
        Me.comStart = New System.Windows.Forms.Button
        Me.comClose = New System.Windows.Forms.Button
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPageBackup = New System.Windows.Forms.TabPage
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.TextBoxBackupFile = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.ButtonBackupRefer = New System.Windows.Forms.Button
        Me.TextBoxBackupFolder = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.LabelBackupDateTime = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.TabPageRestore = New System.Windows.Forms.TabPage
        Me.LabelRestoreDateTime = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.TextBoxRestoreFileName = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.ButtonRestoreRefer = New System.Windows.Forms.Button
        Me.TextBoxRestoreFolder = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPageBackup.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TabPageRestore.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.LabelStatus)
        Me.Panel1.Controls.Add(Me.comStart)
        Me.Panel1.Controls.Add(Me.comClose)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 275)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(456, 62)
        Me.Panel1.TabIndex = 0
        '
        'LabelStatus
        '
        Me.LabelStatus.AutoSize = True
        Me.LabelStatus.Location = New System.Drawing.Point(17, 23)
        Me.LabelStatus.Name = "LabelStatus"
        Me.LabelStatus.Size = New System.Drawing.Size(41, 12)
        Me.LabelStatus.TabIndex = 6
        Me.LabelStatus.Text = "Label6"
        '
        'comStart
        '
        Me.comStart.BackColor = System.Drawing.SystemColors.Control
        Me.comStart.Cursor = System.Windows.Forms.Cursors.Default
        Me.comStart.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comStart.Image = CType(resources.GetObject("comStart.Image"), System.Drawing.Image)
        Me.comStart.Location = New System.Drawing.Point(216, 9)
        Me.comStart.Name = "comStart"
        Me.comStart.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comStart.Size = New System.Drawing.Size(106, 43)
        Me.comStart.TabIndex = 5
        Me.comStart.Text = "開　始"
        Me.comStart.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.comStart.UseVisualStyleBackColor = False
        '
        'comClose
        '
        Me.comClose.BackColor = System.Drawing.SystemColors.Control
        Me.comClose.Cursor = System.Windows.Forms.Cursors.Default
        Me.comClose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comClose.Image = CType(resources.GetObject("comClose.Image"), System.Drawing.Image)
        Me.comClose.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.comClose.Location = New System.Drawing.Point(337, 9)
        Me.comClose.Name = "comClose"
        Me.comClose.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comClose.Size = New System.Drawing.Size(106, 43)
        Me.comClose.TabIndex = 4
        Me.comClose.TabStop = False
        Me.comClose.Text = "閉じる"
        Me.comClose.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.comClose.UseVisualStyleBackColor = False
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.TabControl1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Padding = New System.Windows.Forms.Padding(4, 8, 4, 0)
        Me.Panel2.Size = New System.Drawing.Size(456, 275)
        Me.Panel2.TabIndex = 1
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPageBackup)
        Me.TabControl1.Controls.Add(Me.TabPageRestore)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.ItemSize = New System.Drawing.Size(140, 22)
        Me.TabControl1.Location = New System.Drawing.Point(4, 8)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(448, 267)
        Me.TabControl1.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.TabControl1.TabIndex = 0
        '
        'TabPageBackup
        '
        Me.TabPageBackup.Controls.Add(Me.GroupBox1)
        Me.TabPageBackup.Controls.Add(Me.LabelBackupDateTime)
        Me.TabPageBackup.Controls.Add(Me.Label4)
        Me.TabPageBackup.Location = New System.Drawing.Point(4, 26)
        Me.TabPageBackup.Name = "TabPageBackup"
        Me.TabPageBackup.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageBackup.Size = New System.Drawing.Size(440, 237)
        Me.TabPageBackup.TabIndex = 0
        Me.TabPageBackup.Text = "バックアップ"
        Me.TabPageBackup.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.TextBoxBackupFile)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.ButtonBackupRefer)
        Me.GroupBox1.Controls.Add(Me.TextBoxBackupFolder)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.ForeColor = System.Drawing.Color.SeaGreen
        Me.GroupBox1.Location = New System.Drawing.Point(6, 23)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(429, 91)
        Me.GroupBox1.TabIndex = 9
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "バックアップ先"
        '
        'TextBoxBackupFile
        '
        Me.TextBoxBackupFile.Location = New System.Drawing.Point(89, 52)
        Me.TextBoxBackupFile.Name = "TextBoxBackupFile"
        Me.TextBoxBackupFile.Size = New System.Drawing.Size(271, 19)
        Me.TextBoxBackupFile.TabIndex = 1
        Me.TextBoxBackupFile.WordWrap = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(18, 55)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(65, 12)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "ファイル名"
        '
        'ButtonBackupRefer
        '
        Me.ButtonBackupRefer.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ButtonBackupRefer.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ButtonBackupRefer.Location = New System.Drawing.Point(366, 50)
        Me.ButtonBackupRefer.Name = "ButtonBackupRefer"
        Me.ButtonBackupRefer.Size = New System.Drawing.Size(47, 23)
        Me.ButtonBackupRefer.TabIndex = 4
        Me.ButtonBackupRefer.TabStop = False
        Me.ButtonBackupRefer.Text = "参照..."
        Me.ButtonBackupRefer.UseVisualStyleBackColor = True
        '
        'TextBoxBackupFolder
        '
        Me.TextBoxBackupFolder.Location = New System.Drawing.Point(89, 25)
        Me.TextBoxBackupFolder.Name = "TextBoxBackupFolder"
        Me.TextBoxBackupFolder.Size = New System.Drawing.Size(324, 19)
        Me.TextBoxBackupFolder.TabIndex = 0
        Me.TextBoxBackupFolder.WordWrap = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(18, 28)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(53, 12)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "フォルダ"
        '
        'LabelBackupDateTime
        '
        Me.LabelBackupDateTime.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelBackupDateTime.Location = New System.Drawing.Point(155, 137)
        Me.LabelBackupDateTime.Name = "LabelBackupDateTime"
        Me.LabelBackupDateTime.Size = New System.Drawing.Size(223, 20)
        Me.LabelBackupDateTime.TabIndex = 8
        Me.LabelBackupDateTime.Text = "Label1"
        Me.LabelBackupDateTime.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(24, 141)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(125, 12)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "前回バックアップ日時"
        '
        'TabPageRestore
        '
        Me.TabPageRestore.Controls.Add(Me.LabelRestoreDateTime)
        Me.TabPageRestore.Controls.Add(Me.Label7)
        Me.TabPageRestore.Controls.Add(Me.GroupBox2)
        Me.TabPageRestore.Location = New System.Drawing.Point(4, 26)
        Me.TabPageRestore.Name = "TabPageRestore"
        Me.TabPageRestore.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageRestore.Size = New System.Drawing.Size(440, 237)
        Me.TabPageRestore.TabIndex = 1
        Me.TabPageRestore.Text = "リストア"
        Me.TabPageRestore.UseVisualStyleBackColor = True
        '
        'LabelRestoreDateTime
        '
        Me.LabelRestoreDateTime.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelRestoreDateTime.Location = New System.Drawing.Point(155, 137)
        Me.LabelRestoreDateTime.Name = "LabelRestoreDateTime"
        Me.LabelRestoreDateTime.Size = New System.Drawing.Size(223, 20)
        Me.LabelRestoreDateTime.TabIndex = 12
        Me.LabelRestoreDateTime.Text = "Label1"
        Me.LabelRestoreDateTime.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(24, 141)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(125, 12)
        Me.Label7.TabIndex = 11
        Me.Label7.Text = "前回バックアップ日時"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.TextBoxRestoreFileName)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.ButtonRestoreRefer)
        Me.GroupBox2.Controls.Add(Me.TextBoxRestoreFolder)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.ForeColor = System.Drawing.Color.RoyalBlue
        Me.GroupBox2.Location = New System.Drawing.Point(6, 23)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(429, 91)
        Me.GroupBox2.TabIndex = 10
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "前回バックアップ先"
        '
        'TextBoxRestoreFileName
        '
        Me.TextBoxRestoreFileName.Location = New System.Drawing.Point(89, 52)
        Me.TextBoxRestoreFileName.Name = "TextBoxRestoreFileName"
        Me.TextBoxRestoreFileName.Size = New System.Drawing.Size(271, 19)
        Me.TextBoxRestoreFileName.TabIndex = 1
        Me.TextBoxRestoreFileName.WordWrap = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(18, 55)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(65, 12)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "ファイル名"
        '
        'ButtonRestoreRefer
        '
        Me.ButtonRestoreRefer.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ButtonRestoreRefer.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ButtonRestoreRefer.Location = New System.Drawing.Point(366, 50)
        Me.ButtonRestoreRefer.Name = "ButtonRestoreRefer"
        Me.ButtonRestoreRefer.Size = New System.Drawing.Size(47, 23)
        Me.ButtonRestoreRefer.TabIndex = 4
        Me.ButtonRestoreRefer.TabStop = False
        Me.ButtonRestoreRefer.Text = "参照..."
        Me.ButtonRestoreRefer.UseVisualStyleBackColor = True
        '
        'TextBoxRestoreFolder
        '
        Me.TextBoxRestoreFolder.Location = New System.Drawing.Point(89, 25)
        Me.TextBoxRestoreFolder.Name = "TextBoxRestoreFolder"
        Me.TextBoxRestoreFolder.Size = New System.Drawing.Size(324, 19)
        Me.TextBoxRestoreFolder.TabIndex = 0
        Me.TextBoxRestoreFolder.WordWrap = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(18, 28)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(53, 12)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "フォルダ"
        '
        'frmMent_Backup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(456, 337)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "frmMent_Backup"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "バックアップ／リストア"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPageBackup.ResumeLayout(False)
        Me.TabPageBackup.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TabPageRestore.ResumeLayout(False)
        Me.TabPageRestore.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Public WithEvents comClose As System.Windows.Forms.Button
    Public WithEvents comStart As System.Windows.Forms.Button
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPageBackup As System.Windows.Forms.TabPage
    Friend WithEvents TabPageRestore As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBoxBackupFile As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ButtonBackupRefer As System.Windows.Forms.Button
    Friend WithEvents TextBoxBackupFolder As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents LabelBackupDateTime As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents LabelRestoreDateTime As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBoxRestoreFileName As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ButtonRestoreRefer As System.Windows.Forms.Button
    Friend WithEvents TextBoxRestoreFolder As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents LabelStatus As System.Windows.Forms.Label
End Class
