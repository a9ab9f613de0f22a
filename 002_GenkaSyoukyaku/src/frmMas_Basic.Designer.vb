<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmMas_Basic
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
	Public WithEvents comClose As System.Windows.Forms.Button
	Public WithEvents Frame1 As System.Windows.Forms.GroupBox
	Public WithEvents Frame2 As System.Windows.Forms.GroupBox
	Public WithEvents _Label1_0 As System.Windows.Forms.Label
	Public WithEvents _Label1_1 As System.Windows.Forms.Label
	Public WithEvents _Label1_2 As System.Windows.Forms.Label
	Public WithEvents _Label1_3 As System.Windows.Forms.Label
	Public WithEvents _Label1_4 As System.Windows.Forms.Label
	Public WithEvents _Label1_5 As System.Windows.Forms.Label
	Public WithEvents _Label2_0 As System.Windows.Forms.Label
	Public WithEvents _Label2_1 As System.Windows.Forms.Label
	Public WithEvents _Label2_2 As System.Windows.Forms.Label
	Public WithEvents _Label2_3 As System.Windows.Forms.Label
	Public WithEvents txtCoName As System.Windows.Forms.TextBox
	Public WithEvents txtBranchName As System.Windows.Forms.TextBox
	Public WithEvents txtOperateYear As System.Windows.Forms.TextBox
	Public WithEvents txtHeadMonth As System.Windows.Forms.TextBox
	Public WithEvents txtHeadDay As System.Windows.Forms.TextBox
	Public WithEvents txtEndMonth As System.Windows.Forms.TextBox
	Public WithEvents txtEndDay As System.Windows.Forms.TextBox
	Public WithEvents cmbYearMode As System.Windows.Forms.ComboBox
	Public WithEvents cmbMethod As System.Windows.Forms.ComboBox
	Public WithEvents cmbUseLifeYear As System.Windows.Forms.ComboBox
	Public WithEvents cmbRound As System.Windows.Forms.ComboBox
	Public WithEvents cmbSubsidy As System.Windows.Forms.ComboBox
	Public WithEvents chkAllCondition As System.Windows.Forms.CheckBox
	Public WithEvents chkConnectZaimu As System.Windows.Forms.CheckBox
	'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
	'Windows フォーム デザイナを使用して変更できます。
	'コード エディタを使って変更しないでください。
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMas_Basic))
    Me.comEntery = New System.Windows.Forms.Button
    Me.comClose = New System.Windows.Forms.Button
    Me.Frame1 = New System.Windows.Forms.GroupBox
    Me.Frame2 = New System.Windows.Forms.GroupBox
    Me._Label1_0 = New System.Windows.Forms.Label
    Me._Label1_1 = New System.Windows.Forms.Label
    Me._Label1_2 = New System.Windows.Forms.Label
    Me._Label1_3 = New System.Windows.Forms.Label
    Me._Label1_4 = New System.Windows.Forms.Label
    Me._Label1_5 = New System.Windows.Forms.Label
    Me._Label2_0 = New System.Windows.Forms.Label
    Me._Label2_1 = New System.Windows.Forms.Label
    Me._Label2_2 = New System.Windows.Forms.Label
    Me._Label2_3 = New System.Windows.Forms.Label
    Me.txtCoName = New System.Windows.Forms.TextBox
    Me.txtBranchName = New System.Windows.Forms.TextBox
    Me.txtOperateYear = New System.Windows.Forms.TextBox
    Me.txtHeadMonth = New System.Windows.Forms.TextBox
    Me.txtHeadDay = New System.Windows.Forms.TextBox
    Me.txtEndMonth = New System.Windows.Forms.TextBox
    Me.txtEndDay = New System.Windows.Forms.TextBox
    Me.cmbYearMode = New System.Windows.Forms.ComboBox
    Me.cmbMethod = New System.Windows.Forms.ComboBox
    Me.cmbUseLifeYear = New System.Windows.Forms.ComboBox
    Me.cmbRound = New System.Windows.Forms.ComboBox
    Me.cmbSubsidy = New System.Windows.Forms.ComboBox
    Me.chkAllCondition = New System.Windows.Forms.CheckBox
    Me.chkConnectZaimu = New System.Windows.Forms.CheckBox
    Me.Frame1.SuspendLayout()
    Me.Frame2.SuspendLayout()
    Me.SuspendLayout()
    '
    'comEntery
    '
    Me.comEntery.BackColor = System.Drawing.SystemColors.Control
    Me.comEntery.Image = CType(resources.GetObject("comEntery.Image"), System.Drawing.Image)
    Me.comEntery.ImageAlign = System.Drawing.ContentAlignment.TopCenter
    Me.comEntery.Location = New System.Drawing.Point(289, 352)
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
    Me.comClose.Location = New System.Drawing.Point(409, 352)
    Me.comClose.Name = "comClose"
    Me.comClose.Size = New System.Drawing.Size(106, 43)
    Me.comClose.TabIndex = 3
    Me.comClose.TabStop = False
    Me.comClose.Text = "閉じる"
    Me.comClose.TextAlign = System.Drawing.ContentAlignment.BottomCenter
    Me.comClose.UseVisualStyleBackColor = False
    '
    'Frame1
    '
    Me.Frame1.Controls.Add(Me._Label1_0)
    Me.Frame1.Controls.Add(Me.txtCoName)
    Me.Frame1.Controls.Add(Me._Label1_1)
    Me.Frame1.Controls.Add(Me.txtBranchName)
    Me.Frame1.Controls.Add(Me._Label1_2)
    Me.Frame1.Controls.Add(Me.txtOperateYear)
    Me.Frame1.Controls.Add(Me._Label1_3)
    Me.Frame1.Controls.Add(Me.txtHeadMonth)
    Me.Frame1.Controls.Add(Me.txtHeadDay)
    Me.Frame1.Controls.Add(Me._Label1_4)
    Me.Frame1.Controls.Add(Me.txtEndMonth)
    Me.Frame1.Controls.Add(Me.txtEndDay)
    Me.Frame1.Controls.Add(Me._Label1_5)
    Me.Frame1.Controls.Add(Me.cmbYearMode)
    Me.Frame1.Location = New System.Drawing.Point(12, 12)
    Me.Frame1.Name = "Frame1"
    Me.Frame1.Size = New System.Drawing.Size(506, 172)
    Me.Frame1.TabIndex = 0
    Me.Frame1.TabStop = False
    Me.Frame1.Text = "基本情報"
    '
    'Frame2
    '
    Me.Frame2.Controls.Add(Me._Label2_0)
    Me.Frame2.Controls.Add(Me.cmbMethod)
    Me.Frame2.Controls.Add(Me.chkAllCondition)
    Me.Frame2.Controls.Add(Me._Label2_1)
    Me.Frame2.Controls.Add(Me.cmbUseLifeYear)
    Me.Frame2.Controls.Add(Me._Label2_2)
    Me.Frame2.Controls.Add(Me.cmbRound)
    Me.Frame2.Controls.Add(Me._Label2_3)
    Me.Frame2.Controls.Add(Me.cmbSubsidy)
    Me.Frame2.Controls.Add(Me.chkConnectZaimu)
    Me.Frame2.Location = New System.Drawing.Point(12, 190)
    Me.Frame2.Name = "Frame2"
    Me.Frame2.Size = New System.Drawing.Size(506, 150)
    Me.Frame2.TabIndex = 1
    Me.Frame2.TabStop = False
    Me.Frame2.Text = "計算条件"
    '
    '_Label1_0
    '
    Me._Label1_0.BackColor = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(255, Byte), Integer))
    Me._Label1_0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me._Label1_0.Location = New System.Drawing.Point(16, 22)
    Me._Label1_0.Name = "_Label1_0"
    Me._Label1_0.Size = New System.Drawing.Size(150, 20)
    Me._Label1_0.TabIndex = 20
    Me._Label1_0.Text = "法人名"
    Me._Label1_0.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    '_Label1_1
    '
    Me._Label1_1.BackColor = Me._Label1_0.BackColor
    Me._Label1_1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me._Label1_1.Location = New System.Drawing.Point(16, 46)
    Me._Label1_1.Name = "_Label1_1"
    Me._Label1_1.Size = New System.Drawing.Size(150, 20)
    Me._Label1_1.TabIndex = 21
    Me._Label1_1.Text = "施設名"
    Me._Label1_1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    '_Label1_2
    '
    Me._Label1_2.BackColor = Me._Label1_0.BackColor
    Me._Label1_2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me._Label1_2.Location = New System.Drawing.Point(16, 70)
    Me._Label1_2.Name = "_Label1_2"
    Me._Label1_2.Size = New System.Drawing.Size(150, 20)
    Me._Label1_2.TabIndex = 22
    Me._Label1_2.Text = "処理年度（西暦）"
    Me._Label1_2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    '_Label1_3
    '
    Me._Label1_3.BackColor = Me._Label1_0.BackColor
    Me._Label1_3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me._Label1_3.Location = New System.Drawing.Point(16, 94)
    Me._Label1_3.Name = "_Label1_3"
    Me._Label1_3.Size = New System.Drawing.Size(150, 20)
    Me._Label1_3.TabIndex = 23
    Me._Label1_3.Text = "期首（月／日）"
    Me._Label1_3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    '_Label1_4
    '
    Me._Label1_4.BackColor = Me._Label1_0.BackColor
    Me._Label1_4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me._Label1_4.Location = New System.Drawing.Point(16, 118)
    Me._Label1_4.Name = "_Label1_4"
    Me._Label1_4.Size = New System.Drawing.Size(150, 20)
    Me._Label1_4.TabIndex = 24
    Me._Label1_4.Text = "期末（月／日）"
    Me._Label1_4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    '_Label1_5
    '
    Me._Label1_5.BackColor = Me._Label1_0.BackColor
    Me._Label1_5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me._Label1_5.Location = New System.Drawing.Point(16, 142)
    Me._Label1_5.Name = "_Label1_5"
    Me._Label1_5.Size = New System.Drawing.Size(150, 20)
    Me._Label1_5.TabIndex = 25
    Me._Label1_5.Text = "年表示"
    Me._Label1_5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'txtCoName
    '
    Me.txtCoName.Location = New System.Drawing.Point(170, 22)
    Me.txtCoName.MaxLength = 50
    Me.txtCoName.Name = "txtCoName"
    Me.txtCoName.Size = New System.Drawing.Size(320, 19)
    Me.txtCoName.TabIndex = 0
    '
    'txtBranchName
    '
    Me.txtBranchName.Location = New System.Drawing.Point(170, 46)
    Me.txtBranchName.MaxLength = 50
    Me.txtBranchName.Name = "txtBranchName"
    Me.txtBranchName.Size = New System.Drawing.Size(320, 19)
    Me.txtBranchName.TabIndex = 1
    '
    'txtOperateYear
    '
    Me.txtOperateYear.ImeMode = System.Windows.Forms.ImeMode.Disable
    Me.txtOperateYear.Location = New System.Drawing.Point(170, 70)
    Me.txtOperateYear.MaxLength = 4
    Me.txtOperateYear.Name = "txtOperateYear"
    Me.txtOperateYear.Size = New System.Drawing.Size(50, 19)
    Me.txtOperateYear.TabIndex = 2
    Me.txtOperateYear.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    '
    'txtHeadMonth
    '
    Me.txtHeadMonth.ImeMode = System.Windows.Forms.ImeMode.Disable
    Me.txtHeadMonth.Location = New System.Drawing.Point(170, 94)
    Me.txtHeadMonth.MaxLength = 2
    Me.txtHeadMonth.Name = "txtHeadMonth"
    Me.txtHeadMonth.Size = New System.Drawing.Size(30, 19)
    Me.txtHeadMonth.TabIndex = 3
    Me.txtHeadMonth.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    '
    'txtHeadDay
    '
    Me.txtHeadDay.ImeMode = System.Windows.Forms.ImeMode.Disable
    Me.txtHeadDay.Location = New System.Drawing.Point(205, 94)
    Me.txtHeadDay.MaxLength = 2
    Me.txtHeadDay.Name = "txtHeadDay"
    Me.txtHeadDay.Size = New System.Drawing.Size(30, 19)
    Me.txtHeadDay.TabIndex = 4
    Me.txtHeadDay.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    '
    'txtEndMonth
    '
    Me.txtEndMonth.ImeMode = System.Windows.Forms.ImeMode.Disable
    Me.txtEndMonth.Location = New System.Drawing.Point(170, 118)
    Me.txtEndMonth.MaxLength = 2
    Me.txtEndMonth.Name = "txtEndMonth"
    Me.txtEndMonth.Size = New System.Drawing.Size(30, 19)
    Me.txtEndMonth.TabIndex = 5
    Me.txtEndMonth.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    '
    'txtEndDay
    '
    Me.txtEndDay.ImeMode = System.Windows.Forms.ImeMode.Disable
    Me.txtEndDay.Location = New System.Drawing.Point(205, 118)
    Me.txtEndDay.MaxLength = 2
    Me.txtEndDay.Name = "txtEndDay"
    Me.txtEndDay.Size = New System.Drawing.Size(30, 19)
    Me.txtEndDay.TabIndex = 6
    Me.txtEndDay.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    '
    'cmbYearMode
    '
    Me.cmbYearMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.cmbYearMode.Location = New System.Drawing.Point(170, 142)
    Me.cmbYearMode.Name = "cmbYearMode"
    Me.cmbYearMode.Size = New System.Drawing.Size(120, 20)
    Me.cmbYearMode.TabIndex = 7
    '
    '_Label2_0
    '
    Me._Label2_0.BackColor = Me._Label1_0.BackColor
    Me._Label2_0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me._Label2_0.Location = New System.Drawing.Point(16, 22)
    Me._Label2_0.Name = "_Label2_0"
    Me._Label2_0.Size = New System.Drawing.Size(150, 20)
    Me._Label2_0.TabIndex = 20
    Me._Label2_0.Text = "償却方法"
    Me._Label2_0.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    '_Label2_1
    '
    Me._Label2_1.BackColor = Me._Label1_0.BackColor
    Me._Label2_1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me._Label2_1.Location = New System.Drawing.Point(16, 46)
    Me._Label2_1.Name = "_Label2_1"
    Me._Label2_1.Size = New System.Drawing.Size(150, 20)
    Me._Label2_1.TabIndex = 21
    Me._Label2_1.Text = "計算種別"
    Me._Label2_1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    '_Label2_2
    '
    Me._Label2_2.BackColor = Me._Label1_0.BackColor
    Me._Label2_2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me._Label2_2.Location = New System.Drawing.Point(16, 70)
    Me._Label2_2.Name = "_Label2_2"
    Me._Label2_2.Size = New System.Drawing.Size(150, 20)
    Me._Label2_2.TabIndex = 22
    Me._Label2_2.Text = "端数処理"
    Me._Label2_2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    '_Label2_3
    '
    Me._Label2_3.BackColor = Me._Label1_0.BackColor
    Me._Label2_3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me._Label2_3.Location = New System.Drawing.Point(16, 94)
    Me._Label2_3.Name = "_Label2_3"
    Me._Label2_3.Size = New System.Drawing.Size(150, 20)
    Me._Label2_3.TabIndex = 23
    Me._Label2_3.Text = "補助金計算式"
    Me._Label2_3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'cmbMethod
    '
    Me.cmbMethod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.cmbMethod.Location = New System.Drawing.Point(170, 22)
    Me.cmbMethod.Name = "cmbMethod"
    Me.cmbMethod.Size = New System.Drawing.Size(120, 20)
    Me.cmbMethod.TabIndex = 0
    '
    'chkAllCondition
    '
    Me.chkAllCondition.Location = New System.Drawing.Point(300, 22)
    Me.chkAllCondition.Name = "chkAllCondition"
    Me.chkAllCondition.Size = New System.Drawing.Size(200, 20)
    Me.chkAllCondition.TabIndex = 1
    Me.chkAllCondition.Text = "全資産にこの償却方法を使う"
    '
    'cmbUseLifeYear
    '
    Me.cmbUseLifeYear.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.cmbUseLifeYear.Location = New System.Drawing.Point(170, 46)
    Me.cmbUseLifeYear.Name = "cmbUseLifeYear"
    Me.cmbUseLifeYear.Size = New System.Drawing.Size(220, 20)
    Me.cmbUseLifeYear.TabIndex = 2
    '
    'cmbRound
    '
    Me.cmbRound.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.cmbRound.Location = New System.Drawing.Point(170, 70)
    Me.cmbRound.Name = "cmbRound"
    Me.cmbRound.Size = New System.Drawing.Size(120, 20)
    Me.cmbRound.TabIndex = 3
    '
    'cmbSubsidy
    '
    Me.cmbSubsidy.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.cmbSubsidy.Location = New System.Drawing.Point(170, 94)
    Me.cmbSubsidy.Name = "cmbSubsidy"
    Me.cmbSubsidy.Size = New System.Drawing.Size(320, 20)
    Me.cmbSubsidy.TabIndex = 4
    '
    'chkConnectZaimu
    '
    Me.chkConnectZaimu.Location = New System.Drawing.Point(16, 120)
    Me.chkConnectZaimu.Name = "chkConnectZaimu"
    Me.chkConnectZaimu.Size = New System.Drawing.Size(300, 22)
    Me.chkConnectZaimu.TabIndex = 5
    Me.chkConnectZaimu.Text = "財務システムと連結する"
    '
    'frmMas_Basic
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.BackColor = System.Drawing.SystemColors.Control
    Me.ClientSize = New System.Drawing.Size(529, 440)
    Me.ControlBox = False
    Me.Controls.Add(Me.Frame1)
    Me.Controls.Add(Me.Frame2)
    Me.Controls.Add(Me.comEntery)
    Me.Controls.Add(Me.comClose)
    Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "frmMas_Basic"
    Me.ShowInTaskbar = False
    Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
    Me.Text = "基本情報登録"
    Me.Frame1.ResumeLayout(False)
    Me.Frame1.PerformLayout()
    Me.Frame2.ResumeLayout(False)
    Me.ResumeLayout(False)

  End Sub
#End Region
End Class
