<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmMas_Denpyo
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
	Public WithEvents comEntery As System.Windows.Forms.Button
	Public WithEvents txtZaimuKoteiCode_3 As System.Windows.Forms.TextBox
	Public WithEvents txtZaimuKoteiCode_2 As System.Windows.Forms.TextBox
	Public WithEvents txtZaimuKoteiCode_1 As System.Windows.Forms.TextBox
	Public WithEvents txtZaimuKoteiCode_0 As System.Windows.Forms.TextBox
	Public WithEvents _Label1_3 As System.Windows.Forms.Label
	Public WithEvents _Label1_2 As System.Windows.Forms.Label
	Public WithEvents _Label1_1 As System.Windows.Forms.Label
	Public WithEvents _Label2_0 As System.Windows.Forms.Label
	Public WithEvents _Label1_0 As System.Windows.Forms.Label
	Public WithEvents Frame1 As System.Windows.Forms.GroupBox
	Public WithEvents comClose As System.Windows.Forms.Button
	'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
	'Windows フォーム デザイナを使用して変更できます。
	'コード エディタを使って変更しないでください。
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMas_Denpyo))
    Me.comEntery = New System.Windows.Forms.Button
    Me.Frame1 = New System.Windows.Forms.GroupBox
    Me.txtZaimuKamokuCode_3 = New System.Windows.Forms.TextBox
    Me.txtZaimuKamokuCode_2 = New System.Windows.Forms.TextBox
    Me.txtZaimuKamokuCode_1 = New System.Windows.Forms.TextBox
    Me.txtZaimuKamokuCode_0 = New System.Windows.Forms.TextBox
    Me.Label3 = New System.Windows.Forms.Label
    Me.txtZaimuKoteiCode_3 = New System.Windows.Forms.TextBox
    Me.txtZaimuKoteiCode_2 = New System.Windows.Forms.TextBox
    Me.txtZaimuKoteiCode_1 = New System.Windows.Forms.TextBox
    Me.txtZaimuKoteiCode_0 = New System.Windows.Forms.TextBox
    Me._Label1_3 = New System.Windows.Forms.Label
    Me._Label1_2 = New System.Windows.Forms.Label
    Me._Label1_1 = New System.Windows.Forms.Label
    Me._Label2_0 = New System.Windows.Forms.Label
    Me._Label1_0 = New System.Windows.Forms.Label
    Me.comClose = New System.Windows.Forms.Button
    Me.Image1 = New System.Windows.Forms.PictureBox
    Me.Label1 = New System.Windows.Forms.Label
    Me.Frame1.SuspendLayout()
    CType(Me.Image1, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'comEntery
    '
    Me.comEntery.BackColor = System.Drawing.SystemColors.Control
    Me.comEntery.Cursor = System.Windows.Forms.Cursors.Default
    Me.comEntery.ForeColor = System.Drawing.SystemColors.ControlText
    Me.comEntery.Image = CType(resources.GetObject("comEntery.Image"), System.Drawing.Image)
    Me.comEntery.ImageAlign = System.Drawing.ContentAlignment.TopCenter
    Me.comEntery.Location = New System.Drawing.Point(289, 282)
    Me.comEntery.Name = "comEntery"
    Me.comEntery.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.comEntery.Size = New System.Drawing.Size(106, 43)
    Me.comEntery.TabIndex = 3
    Me.comEntery.Text = "登　録"
    Me.comEntery.TextAlign = System.Drawing.ContentAlignment.BottomCenter
    Me.comEntery.UseVisualStyleBackColor = False
    '
    'Frame1
    '
    Me.Frame1.BackColor = System.Drawing.SystemColors.Control
    Me.Frame1.Controls.Add(Me.txtZaimuKamokuCode_3)
    Me.Frame1.Controls.Add(Me.txtZaimuKamokuCode_2)
    Me.Frame1.Controls.Add(Me.txtZaimuKamokuCode_1)
    Me.Frame1.Controls.Add(Me.txtZaimuKamokuCode_0)
    Me.Frame1.Controls.Add(Me.Label3)
    Me.Frame1.Controls.Add(Me.txtZaimuKoteiCode_3)
    Me.Frame1.Controls.Add(Me.txtZaimuKoteiCode_2)
    Me.Frame1.Controls.Add(Me.txtZaimuKoteiCode_1)
    Me.Frame1.Controls.Add(Me.txtZaimuKoteiCode_0)
    Me.Frame1.Controls.Add(Me._Label1_3)
    Me.Frame1.Controls.Add(Me._Label1_2)
    Me.Frame1.Controls.Add(Me._Label1_1)
    Me.Frame1.Controls.Add(Me._Label2_0)
    Me.Frame1.Controls.Add(Me._Label1_0)
    Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
    Me.Frame1.Location = New System.Drawing.Point(12, 12)
    Me.Frame1.Name = "Frame1"
    Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
    Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.Frame1.Size = New System.Drawing.Size(506, 148)
    Me.Frame1.TabIndex = 5
    Me.Frame1.TabStop = False
    Me.Frame1.Text = "財務コード設定"
    '
    'txtZaimuKamokuCode_3
    '
    Me.txtZaimuKamokuCode_3.AcceptsReturn = True
    Me.txtZaimuKamokuCode_3.BackColor = System.Drawing.SystemColors.Window
    Me.txtZaimuKamokuCode_3.Cursor = System.Windows.Forms.Cursors.IBeam
    Me.txtZaimuKamokuCode_3.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
    Me.txtZaimuKamokuCode_3.ForeColor = System.Drawing.SystemColors.WindowText
    Me.txtZaimuKamokuCode_3.ImeMode = System.Windows.Forms.ImeMode.Disable
    Me.txtZaimuKamokuCode_3.Location = New System.Drawing.Point(412, 115)
    Me.txtZaimuKamokuCode_3.MaxLength = 4
    Me.txtZaimuKamokuCode_3.Name = "txtZaimuKamokuCode_3"
    Me.txtZaimuKamokuCode_3.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.txtZaimuKamokuCode_3.Size = New System.Drawing.Size(83, 19)
    Me.txtZaimuKamokuCode_3.TabIndex = 7
    Me.txtZaimuKamokuCode_3.Text = "1234567890"
    Me.txtZaimuKamokuCode_3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    '
    'txtZaimuKamokuCode_2
    '
    Me.txtZaimuKamokuCode_2.AcceptsReturn = True
    Me.txtZaimuKamokuCode_2.BackColor = System.Drawing.SystemColors.Window
    Me.txtZaimuKamokuCode_2.Cursor = System.Windows.Forms.Cursors.IBeam
    Me.txtZaimuKamokuCode_2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
    Me.txtZaimuKamokuCode_2.ForeColor = System.Drawing.SystemColors.WindowText
    Me.txtZaimuKamokuCode_2.ImeMode = System.Windows.Forms.ImeMode.Disable
    Me.txtZaimuKamokuCode_2.Location = New System.Drawing.Point(412, 91)
    Me.txtZaimuKamokuCode_2.MaxLength = 4
    Me.txtZaimuKamokuCode_2.Name = "txtZaimuKamokuCode_2"
    Me.txtZaimuKamokuCode_2.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.txtZaimuKamokuCode_2.Size = New System.Drawing.Size(83, 19)
    Me.txtZaimuKamokuCode_2.TabIndex = 5
    Me.txtZaimuKamokuCode_2.Text = "1234567890"
    Me.txtZaimuKamokuCode_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    '
    'txtZaimuKamokuCode_1
    '
    Me.txtZaimuKamokuCode_1.AcceptsReturn = True
    Me.txtZaimuKamokuCode_1.BackColor = System.Drawing.SystemColors.Window
    Me.txtZaimuKamokuCode_1.Cursor = System.Windows.Forms.Cursors.IBeam
    Me.txtZaimuKamokuCode_1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
    Me.txtZaimuKamokuCode_1.ForeColor = System.Drawing.SystemColors.WindowText
    Me.txtZaimuKamokuCode_1.ImeMode = System.Windows.Forms.ImeMode.Disable
    Me.txtZaimuKamokuCode_1.Location = New System.Drawing.Point(412, 68)
    Me.txtZaimuKamokuCode_1.MaxLength = 4
    Me.txtZaimuKamokuCode_1.Name = "txtZaimuKamokuCode_1"
    Me.txtZaimuKamokuCode_1.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.txtZaimuKamokuCode_1.Size = New System.Drawing.Size(83, 19)
    Me.txtZaimuKamokuCode_1.TabIndex = 3
    Me.txtZaimuKamokuCode_1.Text = "1234567890"
    Me.txtZaimuKamokuCode_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    '
    'txtZaimuKamokuCode_0
    '
    Me.txtZaimuKamokuCode_0.AcceptsReturn = True
    Me.txtZaimuKamokuCode_0.BackColor = System.Drawing.SystemColors.Window
    Me.txtZaimuKamokuCode_0.Cursor = System.Windows.Forms.Cursors.IBeam
    Me.txtZaimuKamokuCode_0.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
    Me.txtZaimuKamokuCode_0.ForeColor = System.Drawing.SystemColors.WindowText
    Me.txtZaimuKamokuCode_0.ImeMode = System.Windows.Forms.ImeMode.Disable
    Me.txtZaimuKamokuCode_0.Location = New System.Drawing.Point(412, 44)
    Me.txtZaimuKamokuCode_0.MaxLength = 4
    Me.txtZaimuKamokuCode_0.Name = "txtZaimuKamokuCode_0"
    Me.txtZaimuKamokuCode_0.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.txtZaimuKamokuCode_0.Size = New System.Drawing.Size(83, 19)
    Me.txtZaimuKamokuCode_0.TabIndex = 1
    Me.txtZaimuKamokuCode_0.Text = "1234567890"
    Me.txtZaimuKamokuCode_0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    '
    'Label3
    '
    Me.Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(255, Byte), Integer))
    Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
    Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
    Me.Label3.Location = New System.Drawing.Point(412, 23)
    Me.Label3.Name = "Label3"
    Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.Label3.Size = New System.Drawing.Size(83, 18)
    Me.Label3.TabIndex = 15
    Me.Label3.Text = "科目コード"
    Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'txtZaimuKoteiCode_3
    '
    Me.txtZaimuKoteiCode_3.AcceptsReturn = True
    Me.txtZaimuKoteiCode_3.BackColor = System.Drawing.SystemColors.Window
    Me.txtZaimuKoteiCode_3.Cursor = System.Windows.Forms.Cursors.IBeam
    Me.txtZaimuKoteiCode_3.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
    Me.txtZaimuKoteiCode_3.ForeColor = System.Drawing.SystemColors.WindowText
    Me.txtZaimuKoteiCode_3.ImeMode = System.Windows.Forms.ImeMode.Disable
    Me.txtZaimuKoteiCode_3.Location = New System.Drawing.Point(328, 115)
    Me.txtZaimuKoteiCode_3.MaxLength = 6
    Me.txtZaimuKoteiCode_3.Name = "txtZaimuKoteiCode_3"
    Me.txtZaimuKoteiCode_3.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.txtZaimuKoteiCode_3.Size = New System.Drawing.Size(83, 19)
    Me.txtZaimuKoteiCode_3.TabIndex = 6
    Me.txtZaimuKoteiCode_3.Text = "1234567890"
    Me.txtZaimuKoteiCode_3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    '
    'txtZaimuKoteiCode_2
    '
    Me.txtZaimuKoteiCode_2.AcceptsReturn = True
    Me.txtZaimuKoteiCode_2.BackColor = System.Drawing.SystemColors.Window
    Me.txtZaimuKoteiCode_2.Cursor = System.Windows.Forms.Cursors.IBeam
    Me.txtZaimuKoteiCode_2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
    Me.txtZaimuKoteiCode_2.ForeColor = System.Drawing.SystemColors.WindowText
    Me.txtZaimuKoteiCode_2.ImeMode = System.Windows.Forms.ImeMode.Disable
    Me.txtZaimuKoteiCode_2.Location = New System.Drawing.Point(328, 91)
    Me.txtZaimuKoteiCode_2.MaxLength = 6
    Me.txtZaimuKoteiCode_2.Name = "txtZaimuKoteiCode_2"
    Me.txtZaimuKoteiCode_2.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.txtZaimuKoteiCode_2.Size = New System.Drawing.Size(83, 19)
    Me.txtZaimuKoteiCode_2.TabIndex = 4
    Me.txtZaimuKoteiCode_2.Text = "1234567890"
    Me.txtZaimuKoteiCode_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    '
    'txtZaimuKoteiCode_1
    '
    Me.txtZaimuKoteiCode_1.AcceptsReturn = True
    Me.txtZaimuKoteiCode_1.BackColor = System.Drawing.SystemColors.Window
    Me.txtZaimuKoteiCode_1.Cursor = System.Windows.Forms.Cursors.IBeam
    Me.txtZaimuKoteiCode_1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
    Me.txtZaimuKoteiCode_1.ForeColor = System.Drawing.SystemColors.WindowText
    Me.txtZaimuKoteiCode_1.ImeMode = System.Windows.Forms.ImeMode.Disable
    Me.txtZaimuKoteiCode_1.Location = New System.Drawing.Point(328, 67)
    Me.txtZaimuKoteiCode_1.MaxLength = 6
    Me.txtZaimuKoteiCode_1.Name = "txtZaimuKoteiCode_1"
    Me.txtZaimuKoteiCode_1.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.txtZaimuKoteiCode_1.Size = New System.Drawing.Size(83, 19)
    Me.txtZaimuKoteiCode_1.TabIndex = 2
    Me.txtZaimuKoteiCode_1.Text = "1234567890"
    Me.txtZaimuKoteiCode_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    '
    'txtZaimuKoteiCode_0
    '
    Me.txtZaimuKoteiCode_0.AcceptsReturn = True
    Me.txtZaimuKoteiCode_0.BackColor = System.Drawing.SystemColors.Window
    Me.txtZaimuKoteiCode_0.Cursor = System.Windows.Forms.Cursors.IBeam
    Me.txtZaimuKoteiCode_0.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
    Me.txtZaimuKoteiCode_0.ForeColor = System.Drawing.SystemColors.WindowText
    Me.txtZaimuKoteiCode_0.ImeMode = System.Windows.Forms.ImeMode.Disable
    Me.txtZaimuKoteiCode_0.Location = New System.Drawing.Point(328, 43)
    Me.txtZaimuKoteiCode_0.MaxLength = 6
    Me.txtZaimuKoteiCode_0.Name = "txtZaimuKoteiCode_0"
    Me.txtZaimuKoteiCode_0.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.txtZaimuKoteiCode_0.Size = New System.Drawing.Size(83, 19)
    Me.txtZaimuKoteiCode_0.TabIndex = 0
    Me.txtZaimuKoteiCode_0.Text = "1234567890"
    Me.txtZaimuKoteiCode_0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    '
    '_Label1_3
    '
    Me._Label1_3.BackColor = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(255, Byte), Integer))
    Me._Label1_3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me._Label1_3.Cursor = System.Windows.Forms.Cursors.Default
    Me._Label1_3.ForeColor = System.Drawing.SystemColors.ControlText
    Me._Label1_3.Location = New System.Drawing.Point(16, 114)
    Me._Label1_3.Name = "_Label1_3"
    Me._Label1_3.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me._Label1_3.Size = New System.Drawing.Size(312, 20)
    Me._Label1_3.TabIndex = 11
    Me._Label1_3.Text = "(P/L)国庫補助金等特別積立金取崩額（除去等）"
    Me._Label1_3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    '_Label1_2
    '
    Me._Label1_2.BackColor = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(255, Byte), Integer))
    Me._Label1_2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me._Label1_2.Cursor = System.Windows.Forms.Cursors.Default
    Me._Label1_2.ForeColor = System.Drawing.SystemColors.ControlText
    Me._Label1_2.Location = New System.Drawing.Point(16, 90)
    Me._Label1_2.Name = "_Label1_2"
    Me._Label1_2.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me._Label1_2.Size = New System.Drawing.Size(312, 20)
    Me._Label1_2.TabIndex = 9
    Me._Label1_2.Text = "(P/L)国庫補助金等特別積立金取崩額"
    Me._Label1_2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    '_Label1_1
    '
    Me._Label1_1.BackColor = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(255, Byte), Integer))
    Me._Label1_1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me._Label1_1.Cursor = System.Windows.Forms.Cursors.Default
    Me._Label1_1.ForeColor = System.Drawing.SystemColors.ControlText
    Me._Label1_1.Location = New System.Drawing.Point(16, 66)
    Me._Label1_1.Name = "_Label1_1"
    Me._Label1_1.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me._Label1_1.Size = New System.Drawing.Size(312, 20)
    Me._Label1_1.TabIndex = 8
    Me._Label1_1.Text = "(B/S)国庫補助金等特別積立金"
    Me._Label1_1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    '_Label2_0
    '
    Me._Label2_0.BackColor = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(255, Byte), Integer))
    Me._Label2_0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me._Label2_0.Cursor = System.Windows.Forms.Cursors.Default
    Me._Label2_0.ForeColor = System.Drawing.SystemColors.ControlText
    Me._Label2_0.Location = New System.Drawing.Point(328, 23)
    Me._Label2_0.Name = "_Label2_0"
    Me._Label2_0.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me._Label2_0.Size = New System.Drawing.Size(83, 18)
    Me._Label2_0.TabIndex = 7
    Me._Label2_0.Text = "固定コード"
    Me._Label2_0.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    '_Label1_0
    '
    Me._Label1_0.BackColor = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(255, Byte), Integer))
    Me._Label1_0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me._Label1_0.Cursor = System.Windows.Forms.Cursors.Default
    Me._Label1_0.ForeColor = System.Drawing.SystemColors.ControlText
    Me._Label1_0.Location = New System.Drawing.Point(16, 42)
    Me._Label1_0.Name = "_Label1_0"
    Me._Label1_0.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me._Label1_0.Size = New System.Drawing.Size(312, 20)
    Me._Label1_0.TabIndex = 6
    Me._Label1_0.Text = "(P/L)減価償却費"
    Me._Label1_0.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'comClose
    '
    Me.comClose.BackColor = System.Drawing.SystemColors.Control
    Me.comClose.Cursor = System.Windows.Forms.Cursors.Default
    Me.comClose.ForeColor = System.Drawing.SystemColors.ControlText
    Me.comClose.Image = CType(resources.GetObject("comClose.Image"), System.Drawing.Image)
    Me.comClose.ImageAlign = System.Drawing.ContentAlignment.TopCenter
    Me.comClose.Location = New System.Drawing.Point(409, 282)
    Me.comClose.Name = "comClose"
    Me.comClose.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.comClose.Size = New System.Drawing.Size(106, 43)
    Me.comClose.TabIndex = 4
    Me.comClose.TabStop = False
    Me.comClose.Text = "閉じる"
    Me.comClose.TextAlign = System.Drawing.ContentAlignment.BottomCenter
    Me.comClose.UseVisualStyleBackColor = False
    '
    'Image1
    '
    Me.Image1.Cursor = System.Windows.Forms.Cursors.Default
    Me.Image1.Image = CType(resources.GetObject("Image1.Image"), System.Drawing.Image)
    Me.Image1.Location = New System.Drawing.Point(28, 166)
    Me.Image1.Name = "Image1"
    Me.Image1.Size = New System.Drawing.Size(36, 36)
    Me.Image1.TabIndex = 13
    Me.Image1.TabStop = False
    '
    'Label1
    '
    Me.Label1.AutoSize = True
    Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
    Me.Label1.Location = New System.Drawing.Point(70, 177)
    Me.Label1.Name = "Label1"
    Me.Label1.Size = New System.Drawing.Size(229, 13)
    Me.Label1.TabIndex = 14
    Me.Label1.Text = "科目コードは入力コードを設定してください。"
    '
    'frmMas_Denpyo
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.BackColor = System.Drawing.SystemColors.Control
    Me.ClientSize = New System.Drawing.Size(529, 347)
    Me.ControlBox = False
    Me.Controls.Add(Me.Label1)
    Me.Controls.Add(Me.Image1)
    Me.Controls.Add(Me.comEntery)
    Me.Controls.Add(Me.Frame1)
    Me.Controls.Add(Me.comClose)
    Me.Cursor = System.Windows.Forms.Cursors.Default
    Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
    Me.Location = New System.Drawing.Point(3, 22)
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "frmMas_Denpyo"
    Me.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.ShowInTaskbar = False
    Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
    Me.Text = "伝票作成設定"
    Me.Frame1.ResumeLayout(False)
    Me.Frame1.PerformLayout()
    CType(Me.Image1, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
  Public WithEvents txtZaimuKamokuCode_3 As System.Windows.Forms.TextBox
  Public WithEvents txtZaimuKamokuCode_2 As System.Windows.Forms.TextBox
  Public WithEvents txtZaimuKamokuCode_1 As System.Windows.Forms.TextBox
  Public WithEvents txtZaimuKamokuCode_0 As System.Windows.Forms.TextBox
  Public WithEvents Label3 As System.Windows.Forms.Label
  Public WithEvents Image1 As System.Windows.Forms.PictureBox
  Friend WithEvents Label1 As System.Windows.Forms.Label
#End Region
End Class
