<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmMent_ZaimuData
#Region "Windows フォーム デザイナで生成されたコード "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'この呼び出しは、Windows フォーム デザイナで必要です。
		InitializeComponent()
	End Sub
	'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Windows フォーム デザイナで必要です。
	Private components As System.ComponentModel.IContainer
	Public WithEvents comOk As System.Windows.Forms.Button
	Public WithEvents comCancel As System.Windows.Forms.Button
	'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
	'Windows フォーム デザイナを使用して変更できます。
	'コード エディタを使って変更しないでください。
	Public OpenDialog1 As System.Windows.Forms.OpenFileDialog
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMent_ZaimuData))
        Me.OpenDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.comOk = New System.Windows.Forms.Button
        Me.comCancel = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.comZaimuGetPath = New System.Windows.Forms.Button
        Me.txtZaimuDataPath = New System.Windows.Forms.TextBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.comGenkaGetPath = New System.Windows.Forms.Button
        Me.txtGenkaDataPath = New System.Windows.Forms.TextBox
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'comOk
        '
        Me.comOk.BackColor = System.Drawing.SystemColors.Control
        Me.comOk.Cursor = System.Windows.Forms.Cursors.Default
        Me.comOk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comOk.Image = CType(resources.GetObject("comOk.Image"), System.Drawing.Image)
        Me.comOk.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.comOk.Location = New System.Drawing.Point(265, 238)
        Me.comOk.Name = "comOk"
        Me.comOk.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comOk.Size = New System.Drawing.Size(113, 42)
        Me.comOk.TabIndex = 3
        Me.comOk.Text = "登　録"
        Me.comOk.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.comOk.UseVisualStyleBackColor = False
        '
        'comCancel
        '
        Me.comCancel.BackColor = System.Drawing.SystemColors.Control
        Me.comCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.comCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comCancel.Image = CType(resources.GetObject("comCancel.Image"), System.Drawing.Image)
        Me.comCancel.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.comCancel.Location = New System.Drawing.Point(391, 238)
        Me.comCancel.Name = "comCancel"
        Me.comCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comCancel.Size = New System.Drawing.Size(113, 42)
        Me.comCancel.TabIndex = 2
        Me.comCancel.Text = "閉じる"
        Me.comCancel.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.comCancel.UseVisualStyleBackColor = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.comZaimuGetPath)
        Me.GroupBox1.Controls.Add(Me.txtZaimuDataPath)
        Me.GroupBox1.ForeColor = System.Drawing.Color.DarkBlue
        Me.GroupBox1.Location = New System.Drawing.Point(12, 121)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(493, 80)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "財務会計データ"
        '
        'comZaimuGetPath
        '
        Me.comZaimuGetPath.BackColor = System.Drawing.SystemColors.Control
        Me.comZaimuGetPath.Cursor = System.Windows.Forms.Cursors.Default
        Me.comZaimuGetPath.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.comZaimuGetPath.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comZaimuGetPath.Location = New System.Drawing.Point(432, 48)
        Me.comZaimuGetPath.Name = "comZaimuGetPath"
        Me.comZaimuGetPath.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comZaimuGetPath.Size = New System.Drawing.Size(55, 22)
        Me.comZaimuGetPath.TabIndex = 5
        Me.comZaimuGetPath.TabStop = False
        Me.comZaimuGetPath.Text = "参照..."
        Me.comZaimuGetPath.UseVisualStyleBackColor = False
        '
        'txtZaimuDataPath
        '
        Me.txtZaimuDataPath.AcceptsReturn = True
        Me.txtZaimuDataPath.BackColor = System.Drawing.SystemColors.Window
        Me.txtZaimuDataPath.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtZaimuDataPath.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtZaimuDataPath.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtZaimuDataPath.Location = New System.Drawing.Point(26, 26)
        Me.txtZaimuDataPath.MaxLength = 0
        Me.txtZaimuDataPath.Name = "txtZaimuDataPath"
        Me.txtZaimuDataPath.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtZaimuDataPath.Size = New System.Drawing.Size(461, 20)
        Me.txtZaimuDataPath.TabIndex = 0
        Me.txtZaimuDataPath.Text = "Text1"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.comGenkaGetPath)
        Me.GroupBox2.Controls.Add(Me.txtGenkaDataPath)
        Me.GroupBox2.ForeColor = System.Drawing.Color.DarkGreen
        Me.GroupBox2.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(493, 80)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "減価償却データ"
        '
        'comGenkaGetPath
        '
        Me.comGenkaGetPath.BackColor = System.Drawing.SystemColors.Control
        Me.comGenkaGetPath.Cursor = System.Windows.Forms.Cursors.Default
        Me.comGenkaGetPath.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.comGenkaGetPath.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comGenkaGetPath.Location = New System.Drawing.Point(432, 48)
        Me.comGenkaGetPath.Name = "comGenkaGetPath"
        Me.comGenkaGetPath.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comGenkaGetPath.Size = New System.Drawing.Size(55, 22)
        Me.comGenkaGetPath.TabIndex = 5
        Me.comGenkaGetPath.TabStop = False
        Me.comGenkaGetPath.Text = "参照..."
        Me.comGenkaGetPath.UseVisualStyleBackColor = False
        '
        'txtGenkaDataPath
        '
        Me.txtGenkaDataPath.AcceptsReturn = True
        Me.txtGenkaDataPath.BackColor = System.Drawing.SystemColors.Window
        Me.txtGenkaDataPath.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtGenkaDataPath.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtGenkaDataPath.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtGenkaDataPath.Location = New System.Drawing.Point(26, 26)
        Me.txtGenkaDataPath.MaxLength = 0
        Me.txtGenkaDataPath.Name = "txtGenkaDataPath"
        Me.txtGenkaDataPath.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtGenkaDataPath.Size = New System.Drawing.Size(461, 20)
        Me.txtGenkaDataPath.TabIndex = 0
        Me.txtGenkaDataPath.Text = "Text1"
        '
        'frmMent_ZaimuData
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(516, 292)
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.comOk)
        Me.Controls.Add(Me.comCancel)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMent_ZaimuData"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "データの設定"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Public WithEvents comZaimuGetPath As System.Windows.Forms.Button
    Public WithEvents txtZaimuDataPath As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Public WithEvents comGenkaGetPath As System.Windows.Forms.Button
    Public WithEvents txtGenkaDataPath As System.Windows.Forms.TextBox
#End Region 
End Class
