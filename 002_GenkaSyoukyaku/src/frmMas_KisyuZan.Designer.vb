<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmMas_KisyuZan
#Region "Windows フォーム デザイナで生成されたコード "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'この呼び出しは、フォーム デザイナで必要です。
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
	'Form Designer で必要です。
	Private components As System.ComponentModel.IContainer
	Public WithEvents comPrint As System.Windows.Forms.Button
	Public WithEvents comClose As System.Windows.Forms.Button
	Public WithEvents MSFlexGrid1 As AxMSFlexGridLib.AxMSFlexGrid
	Public WithEvents Image1 As System.Windows.Forms.PictureBox
	Public WithEvents Label2 As System.Windows.Forms.Label
	'メモ: 以下のプロシージャは、Windows フォーム デザイナで必要です。
	'Windows フォーム デザイナを使用して変更できます。  
	'コード エディタを使って変更しないでください。
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMas_KisyuZan))
		Me.comPrint = New System.Windows.Forms.Button()
		Me.comClose = New System.Windows.Forms.Button()
		Me.MSFlexGrid1 = New AxMSFlexGridLib.AxMSFlexGrid()
		Me.Image1 = New System.Windows.Forms.PictureBox()
		Me.Label2 = New System.Windows.Forms.Label()
		Me.Panel1 = New System.Windows.Forms.Panel()
		Me.Label1 = New System.Windows.Forms.Label()
		Me.comGetKisyuZan = New System.Windows.Forms.Button()
		Me.comCopy = New System.Windows.Forms.Button()
		Me.cmbKeirikubun = New System.Windows.Forms.ComboBox()
		Me.Panel2 = New System.Windows.Forms.Panel()
		Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
		Me.lblMsg = New System.Windows.Forms.Label()
		CType(Me.MSFlexGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Image1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.Panel1.SuspendLayout()
		Me.Panel2.SuspendLayout()
		Me.SuspendLayout()
		'
		'comPrint
		'
		Me.comPrint.BackColor = System.Drawing.SystemColors.Control
		Me.comPrint.Cursor = System.Windows.Forms.Cursors.Default
		Me.comPrint.ForeColor = System.Drawing.SystemColors.ControlText
		Me.comPrint.Image = CType(resources.GetObject("comPrint.Image"), System.Drawing.Image)
		Me.comPrint.ImageAlign = System.Drawing.ContentAlignment.TopCenter
		Me.comPrint.Location = New System.Drawing.Point(603, 350)
		Me.comPrint.Name = "comPrint"
		Me.comPrint.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.comPrint.Size = New System.Drawing.Size(106, 43)
		Me.comPrint.TabIndex = 3
		Me.comPrint.TabStop = False
		Me.comPrint.Text = "印　刷"
		Me.comPrint.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.comPrint.UseVisualStyleBackColor = False
		'
		'comClose
		'
		Me.comClose.BackColor = System.Drawing.SystemColors.Control
		Me.comClose.Cursor = System.Windows.Forms.Cursors.Default
		Me.comClose.ForeColor = System.Drawing.SystemColors.ControlText
		Me.comClose.Image = CType(resources.GetObject("comClose.Image"), System.Drawing.Image)
		Me.comClose.ImageAlign = System.Drawing.ContentAlignment.TopCenter
		Me.comClose.Location = New System.Drawing.Point(603, 399)
		Me.comClose.Name = "comClose"
		Me.comClose.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.comClose.Size = New System.Drawing.Size(106, 43)
		Me.comClose.TabIndex = 2
		Me.comClose.TabStop = False
		Me.comClose.Text = "閉じる"
		Me.comClose.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.comClose.UseVisualStyleBackColor = False
		'
		'MSFlexGrid1
		'
		Me.MSFlexGrid1.Location = New System.Drawing.Point(8, 18)
		Me.MSFlexGrid1.Name = "MSFlexGrid1"
		Me.MSFlexGrid1.OcxState = CType(resources.GetObject("MSFlexGrid1.OcxState"), System.Windows.Forms.AxHost.State)
		Me.MSFlexGrid1.Size = New System.Drawing.Size(589, 424)
		Me.MSFlexGrid1.Cols = 6
		Me.MSFlexGrid1.TabIndex = 1
		'
		'Image1
		'
		Me.Image1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Image1.Image = CType(resources.GetObject("Image1.Image"), System.Drawing.Image)
		Me.Image1.Location = New System.Drawing.Point(0, 448)
		Me.Image1.Name = "Image1"
		Me.Image1.Size = New System.Drawing.Size(36, 36)
		Me.Image1.TabIndex = 12
		Me.Image1.TabStop = False
		'
		'Label2
		'
		Me.Label2.BackColor = System.Drawing.Color.Transparent
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label2.Location = New System.Drawing.Point(40, 458)
		Me.Label2.Name = "Label2"
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2.Size = New System.Drawing.Size(316, 15)
		Me.Label2.TabIndex = 11
		Me.Label2.Text = "固定コードの設定はその行をダブルクリックしてください。"
		'
		'Panel1
		'
		Me.Panel1.Controls.Add(Me.Label1)
		Me.Panel1.Controls.Add(Me.comGetKisyuZan)
		Me.Panel1.Controls.Add(Me.comCopy)
		Me.Panel1.Controls.Add(Me.cmbKeirikubun)
		Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
		Me.Panel1.Location = New System.Drawing.Point(0, 0)
		Me.Panel1.Name = "Panel1"
		Me.Panel1.Size = New System.Drawing.Size(716, 12)
		Me.Panel1.TabIndex = 14
		'
		'Label1
		'
		Me.Label1.Location = New System.Drawing.Point(24, 9)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(38, 21)
		Me.Label1.TabIndex = 3
		Me.Label1.Text = "区分"
		Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.Label1.Visible = False
		'
		'comGetKisyuZan
		'
		Me.comGetKisyuZan.Location = New System.Drawing.Point(473, 4)
		Me.comGetKisyuZan.Name = "comGetKisyuZan"
		Me.comGetKisyuZan.Size = New System.Drawing.Size(86, 21)
		Me.comGetKisyuZan.TabIndex = 2
		Me.comGetKisyuZan.Text = "Button1"
		Me.comGetKisyuZan.UseVisualStyleBackColor = True
		Me.comGetKisyuZan.Visible = False
		'
		'comCopy
		'
		Me.comCopy.Location = New System.Drawing.Point(336, 7)
		Me.comCopy.Name = "comCopy"
		Me.comCopy.Size = New System.Drawing.Size(131, 23)
		Me.comCopy.TabIndex = 1
		Me.comCopy.Text = "Button1"
		Me.comCopy.UseVisualStyleBackColor = True
		Me.comCopy.Visible = False
		'
		'cmbKeirikubun
		'
		Me.cmbKeirikubun.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbKeirikubun.FormattingEnabled = True
		Me.cmbKeirikubun.Location = New System.Drawing.Point(68, 9)
		Me.cmbKeirikubun.Name = "cmbKeirikubun"
		Me.cmbKeirikubun.Size = New System.Drawing.Size(262, 21)
		Me.cmbKeirikubun.TabIndex = 0
		Me.cmbKeirikubun.Visible = False
		'
		'Panel2
		'
		Me.Panel2.Controls.Add(Me.ProgressBar1)
		Me.Panel2.Controls.Add(Me.lblMsg)
		Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
		Me.Panel2.Location = New System.Drawing.Point(0, 485)
		Me.Panel2.Name = "Panel2"
		Me.Panel2.Size = New System.Drawing.Size(716, 20)
		Me.Panel2.TabIndex = 15
		'
		'ProgressBar1
		'
		Me.ProgressBar1.Dock = System.Windows.Forms.DockStyle.Fill
		Me.ProgressBar1.Location = New System.Drawing.Point(253, 0)
		Me.ProgressBar1.Name = "ProgressBar1"
		Me.ProgressBar1.Size = New System.Drawing.Size(463, 20)
		Me.ProgressBar1.TabIndex = 12
		'
		'lblMsg
		'
		Me.lblMsg.BackColor = System.Drawing.SystemColors.Control
		Me.lblMsg.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblMsg.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblMsg.Dock = System.Windows.Forms.DockStyle.Left
		Me.lblMsg.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblMsg.Location = New System.Drawing.Point(0, 0)
		Me.lblMsg.Name = "lblMsg"
		Me.lblMsg.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblMsg.Size = New System.Drawing.Size(253, 20)
		Me.lblMsg.TabIndex = 11
		Me.lblMsg.Text = "Label4"
		Me.lblMsg.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'frmMas_KisyuZan
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(716, 505)
		Me.ControlBox = False
		Me.Controls.Add(Me.Panel2)
		Me.Controls.Add(Me.Panel1)
		Me.Controls.Add(Me.comPrint)
		Me.Controls.Add(Me.comClose)
		Me.Controls.Add(Me.MSFlexGrid1)
		Me.Controls.Add(Me.Image1)
		Me.Controls.Add(Me.Label2)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.Location = New System.Drawing.Point(3, 22)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmMas_KisyuZan"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = "財務コード設定"
		CType(Me.MSFlexGrid1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Image1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.Panel1.ResumeLayout(False)
		Me.Panel2.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub
	Friend WithEvents Panel1 As System.Windows.Forms.Panel
	Friend WithEvents cmbKeirikubun As System.Windows.Forms.ComboBox
	Friend WithEvents comCopy As System.Windows.Forms.Button
	Friend WithEvents comGetKisyuZan As System.Windows.Forms.Button
	Friend WithEvents Panel2 As System.Windows.Forms.Panel
	Public WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
	Public WithEvents lblMsg As System.Windows.Forms.Label
	Friend WithEvents Label1 As System.Windows.Forms.Label
#End Region 
End Class
