<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmMas_Rate
#Region "Windows フォーム デザイナで生成されたコード "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'この呼び出しは Windows フォーム デザイナで必要です。
		InitializeComponent()
	End Sub
	'Form はコンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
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
	Public WithEvents MSFlexGrid1 As AxMSFlexGridLib.AxMSFlexGrid
	Public WithEvents Frame1 As System.Windows.Forms.GroupBox
	Public WithEvents _Label1_0 As System.Windows.Forms.Label
	Public WithEvents _Label1_1 As System.Windows.Forms.Label
	Public WithEvents _Label1_2 As System.Windows.Forms.Label
	Public WithEvents lblLifeYear As System.Windows.Forms.Label
	Public WithEvents lblRateName As System.Windows.Forms.Label
	Public WithEvents txtRate As System.Windows.Forms.TextBox
	Public WithEvents comEntery As System.Windows.Forms.Button
	Public WithEvents comClose As System.Windows.Forms.Button
	'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
	'Windows フォーム デザイナを使用して変更できます。
	'コード エディタを使って変更しないでください。
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMas_Rate))
    Me.MSFlexGrid1 = New AxMSFlexGridLib.AxMSFlexGrid
    Me.Frame1 = New System.Windows.Forms.GroupBox
    Me._Label1_0 = New System.Windows.Forms.Label
    Me._Label1_1 = New System.Windows.Forms.Label
    Me._Label1_2 = New System.Windows.Forms.Label
    Me.lblLifeYear = New System.Windows.Forms.Label
    Me.lblRateName = New System.Windows.Forms.Label
    Me.txtRate = New System.Windows.Forms.TextBox
    Me.comEntery = New System.Windows.Forms.Button
    Me.comClose = New System.Windows.Forms.Button
    CType(Me.MSFlexGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.Frame1.SuspendLayout()
    Me.SuspendLayout()
    '
    'MSFlexGrid1
    '
    Me.MSFlexGrid1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
    Me.MSFlexGrid1.Location = New System.Drawing.Point(12, 12)
    Me.MSFlexGrid1.Name = "MSFlexGrid1"
    Me.MSFlexGrid1.Size = New System.Drawing.Size(556, 300)
    Me.MSFlexGrid1.TabIndex = 0
    Me.MSFlexGrid1.Cols = 10
    Me.MSFlexGrid1.FixedCols = 1
    '
    'Frame1
    '
    Me.Frame1.Controls.Add(Me._Label1_0)
    Me.Frame1.Controls.Add(Me.lblLifeYear)
    Me.Frame1.Controls.Add(Me._Label1_1)
    Me.Frame1.Controls.Add(Me.lblRateName)
    Me.Frame1.Controls.Add(Me._Label1_2)
    Me.Frame1.Controls.Add(Me.txtRate)
    Me.Frame1.Location = New System.Drawing.Point(12, 318)
    Me.Frame1.Name = "Frame1"
    Me.Frame1.Size = New System.Drawing.Size(556, 58)
    Me.Frame1.TabIndex = 1
    Me.Frame1.TabStop = False
    Me.Frame1.Text = "償却率の修正（一覧の値をクリックしてください）"
    '
    '_Label1_0
    '
    Me._Label1_0.BackColor = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(255, Byte), Integer))
    Me._Label1_0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me._Label1_0.Location = New System.Drawing.Point(12, 24)
    Me._Label1_0.Name = "_Label1_0"
    Me._Label1_0.Size = New System.Drawing.Size(70, 20)
    Me._Label1_0.TabIndex = 10
    Me._Label1_0.Text = "耐用年数"
    Me._Label1_0.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'lblLifeYear
    '
    Me.lblLifeYear.BackColor = System.Drawing.SystemColors.Window
    Me.lblLifeYear.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.lblLifeYear.Location = New System.Drawing.Point(84, 24)
    Me.lblLifeYear.Name = "lblLifeYear"
    Me.lblLifeYear.Size = New System.Drawing.Size(50, 20)
    Me.lblLifeYear.TabIndex = 11
    Me.lblLifeYear.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    '
    '_Label1_1
    '
    Me._Label1_1.BackColor = Me._Label1_0.BackColor
    Me._Label1_1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me._Label1_1.Location = New System.Drawing.Point(142, 24)
    Me._Label1_1.Name = "_Label1_1"
    Me._Label1_1.Size = New System.Drawing.Size(50, 20)
    Me._Label1_1.TabIndex = 12
    Me._Label1_1.Text = "項目"
    Me._Label1_1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'lblRateName
    '
    Me.lblRateName.BackColor = System.Drawing.SystemColors.Window
    Me.lblRateName.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.lblRateName.Location = New System.Drawing.Point(194, 24)
    Me.lblRateName.Name = "lblRateName"
    Me.lblRateName.Size = New System.Drawing.Size(170, 20)
    Me.lblRateName.TabIndex = 13
    Me.lblRateName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    '_Label1_2
    '
    Me._Label1_2.BackColor = Me._Label1_0.BackColor
    Me._Label1_2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me._Label1_2.Location = New System.Drawing.Point(372, 24)
    Me._Label1_2.Name = "_Label1_2"
    Me._Label1_2.Size = New System.Drawing.Size(60, 20)
    Me._Label1_2.TabIndex = 14
    Me._Label1_2.Text = "率"
    Me._Label1_2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'txtRate
    '
    Me.txtRate.ImeMode = System.Windows.Forms.ImeMode.Disable
    Me.txtRate.Location = New System.Drawing.Point(434, 24)
    Me.txtRate.MaxLength = 8
    Me.txtRate.Name = "txtRate"
    Me.txtRate.Size = New System.Drawing.Size(74, 19)
    Me.txtRate.TabIndex = 0
    Me.txtRate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    '
    'comEntery
    '
    Me.comEntery.BackColor = System.Drawing.SystemColors.Control
    Me.comEntery.Image = CType(resources.GetObject("comEntery.Image"), System.Drawing.Image)
    Me.comEntery.ImageAlign = System.Drawing.ContentAlignment.TopCenter
    Me.comEntery.Location = New System.Drawing.Point(342, 384)
    Me.comEntery.Name = "comEntery"
    Me.comEntery.Size = New System.Drawing.Size(106, 43)
    Me.comEntery.TabIndex = 2
    Me.comEntery.Text = "登　録"
    Me.comEntery.TextAlign = System.Drawing.ContentAlignment.BottomCenter
    Me.comEntery.UseVisualStyleBackColor = False
    '
    'comClose
    '
    Me.comClose.BackColor = System.Drawing.SystemColors.Control
    Me.comClose.Image = CType(resources.GetObject("comClose.Image"), System.Drawing.Image)
    Me.comClose.ImageAlign = System.Drawing.ContentAlignment.TopCenter
    Me.comClose.Location = New System.Drawing.Point(462, 384)
    Me.comClose.Name = "comClose"
    Me.comClose.Size = New System.Drawing.Size(106, 43)
    Me.comClose.TabIndex = 3
    Me.comClose.TabStop = False
    Me.comClose.Text = "閉じる"
    Me.comClose.TextAlign = System.Drawing.ContentAlignment.BottomCenter
    Me.comClose.UseVisualStyleBackColor = False
    '
    'frmMas_Rate
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.BackColor = System.Drawing.SystemColors.Control
    Me.ClientSize = New System.Drawing.Size(580, 466)
    Me.ControlBox = False
    Me.Controls.Add(Me.MSFlexGrid1)
    Me.Controls.Add(Me.Frame1)
    Me.Controls.Add(Me.comEntery)
    Me.Controls.Add(Me.comClose)
    Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "frmMas_Rate"
    Me.ShowInTaskbar = False
    Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
    Me.Text = "償却率マスター"
    CType(Me.MSFlexGrid1, System.ComponentModel.ISupportInitialize).EndInit()
    Me.Frame1.ResumeLayout(False)
    Me.Frame1.PerformLayout()
    Me.ResumeLayout(False)

  End Sub
#End Region
End Class
