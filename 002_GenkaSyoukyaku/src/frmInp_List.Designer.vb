<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmInp_List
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
	Public WithEvents comAddNew As System.Windows.Forms.Button
	Public WithEvents comEdit As System.Windows.Forms.Button
	Public WithEvents comClose As System.Windows.Forms.Button
	Friend WithEvents MSFlexGrid1 As AxMSFlexGridLib.AxMSFlexGrid
	Friend WithEvents Panel1 As System.Windows.Forms.Panel
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents cmbKeirikubun As System.Windows.Forms.ComboBox
	Public WithEvents Label2 As System.Windows.Forms.Label
	'メモ: 以下のプロシージャは、Windows フォーム デザイナで必要です。
	'Windows フォーム デザイナを使用して変更できます。  
	'コード エディタを使って変更しないでください。
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmInp_List))
		Me.comAddNew = New System.Windows.Forms.Button()
		Me.comEdit = New System.Windows.Forms.Button()
		Me.comClose = New System.Windows.Forms.Button()
		Me.MSFlexGrid1 = New AxMSFlexGridLib.AxMSFlexGrid()
		Me.Panel1 = New System.Windows.Forms.Panel()
		Me.Label1 = New System.Windows.Forms.Label()
		Me.cmbKeirikubun = New System.Windows.Forms.ComboBox()
		Me.Label2 = New System.Windows.Forms.Label()
		CType(Me.MSFlexGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.Panel1.SuspendLayout()
		Me.SuspendLayout()
		'
		'comAddNew
		'
		Me.comAddNew.BackColor = System.Drawing.SystemColors.Control
		Me.comAddNew.Image = CType(resources.GetObject("comAddNew.Image"), System.Drawing.Image)
		Me.comAddNew.ImageAlign = System.Drawing.ContentAlignment.TopCenter
		Me.comAddNew.Location = New System.Drawing.Point(468, 42)
		Me.comAddNew.Name = "comAddNew"
		Me.comAddNew.Size = New System.Drawing.Size(106, 43)
		Me.comAddNew.TabIndex = 2
		Me.comAddNew.Text = "新　規"
		Me.comAddNew.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.comAddNew.UseVisualStyleBackColor = False
		'
		'comEdit
		'
		Me.comEdit.BackColor = System.Drawing.SystemColors.Control
		Me.comEdit.Image = CType(resources.GetObject("comEdit.Image"), System.Drawing.Image)
		Me.comEdit.ImageAlign = System.Drawing.ContentAlignment.TopCenter
		Me.comEdit.Location = New System.Drawing.Point(468, 91)
		Me.comEdit.Name = "comEdit"
		Me.comEdit.Size = New System.Drawing.Size(106, 43)
		Me.comEdit.TabIndex = 3
		Me.comEdit.Text = "修　正"
		Me.comEdit.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.comEdit.UseVisualStyleBackColor = False
		'
		'comClose
		'
		Me.comClose.BackColor = System.Drawing.SystemColors.Control
		Me.comClose.Image = CType(resources.GetObject("comClose.Image"), System.Drawing.Image)
		Me.comClose.ImageAlign = System.Drawing.ContentAlignment.TopCenter
		Me.comClose.Location = New System.Drawing.Point(468, 359)
		Me.comClose.Name = "comClose"
		Me.comClose.Size = New System.Drawing.Size(106, 43)
		Me.comClose.TabIndex = 4
		Me.comClose.TabStop = False
		Me.comClose.Text = "閉じる"
		Me.comClose.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.comClose.UseVisualStyleBackColor = False
		'
		'MSFlexGrid1
		'
		Me.MSFlexGrid1.Location = New System.Drawing.Point(8, 42)
		Me.MSFlexGrid1.Name = "MSFlexGrid1"
		Me.MSFlexGrid1.Size = New System.Drawing.Size(454, 360)
		Me.MSFlexGrid1.TabIndex = 1
		Me.MSFlexGrid1.Cols = 14
		Me.MSFlexGrid1.SelectionMode = MSFlexGridLib.SelectionModeSettings.flexSelectionByRow
		'
		'Panel1
		'
		Me.Panel1.Controls.Add(Me.Label1)
		Me.Panel1.Controls.Add(Me.cmbKeirikubun)
		Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
		Me.Panel1.Location = New System.Drawing.Point(0, 0)
		Me.Panel1.Name = "Panel1"
		Me.Panel1.Size = New System.Drawing.Size(580, 36)
		Me.Panel1.TabIndex = 0
		'
		'Label1
		'
		Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.Label1.Location = New System.Drawing.Point(8, 9)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(100, 21)
		Me.Label1.TabIndex = 1
		Me.Label1.Text = "サービス区分"
		Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'cmbKeirikubun
		'
		Me.cmbKeirikubun.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbKeirikubun.Location = New System.Drawing.Point(108, 9)
		Me.cmbKeirikubun.Name = "cmbKeirikubun"
		Me.cmbKeirikubun.Size = New System.Drawing.Size(262, 21)
		Me.cmbKeirikubun.TabIndex = 0
		'
		'Label2
		'
		Me.Label2.Location = New System.Drawing.Point(8, 408)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(454, 15)
		Me.Label2.TabIndex = 5
		Me.Label2.Text = "資産の修正はその行をダブルクリックしてください。"
		'
		'frmInp_List
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(580, 448)
		Me.ControlBox = False
		Me.Controls.Add(Me.Panel1)
		Me.Controls.Add(Me.comAddNew)
		Me.Controls.Add(Me.comEdit)
		Me.Controls.Add(Me.comClose)
		Me.Controls.Add(Me.MSFlexGrid1)
		Me.Controls.Add(Me.Label2)
		Me.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.Location = New System.Drawing.Point(3, 22)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmInp_List"
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = "資産登録"
		CType(Me.MSFlexGrid1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.Panel1.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub
#End Region
End Class
