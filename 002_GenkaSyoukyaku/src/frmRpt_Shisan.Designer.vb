<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRpt_Shisan
#Region "Windows フォーム デザイナで生成されたコード "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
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
	'Windows フォーム デザイナーで必要です。
	Private components As System.ComponentModel.IContainer
	Public WithEvents _lblDay_0 As System.Windows.Forms.Label
	Public WithEvents _lblMonth_0 As System.Windows.Forms.Label
	Public WithEvents _lblYear_0 As System.Windows.Forms.Label
	Public WithEvents _lblLabelDay_0 As System.Windows.Forms.Label
	Public WithEvents _lblLabelYear_0 As System.Windows.Forms.Label
	Public WithEvents _lblLabelMonth_0 As System.Windows.Forms.Label
	Public WithEvents PanelDate_0 As System.Windows.Forms.Panel
	Public WithEvents _lblDay_1 As System.Windows.Forms.Label
	Public WithEvents _lblMonth_1 As System.Windows.Forms.Label
	Public WithEvents _lblYear_1 As System.Windows.Forms.Label
	Public WithEvents _lblLabelDay_1 As System.Windows.Forms.Label
	Public WithEvents _lblLabelMonth_1 As System.Windows.Forms.Label
	Public WithEvents _lblLabelYear_1 As System.Windows.Forms.Label
	Public WithEvents PanelDate_1 As System.Windows.Forms.Panel
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents Label4 As System.Windows.Forms.Label
	Public WithEvents Frame3 As System.Windows.Forms.GroupBox
	Public WithEvents comPrint As System.Windows.Forms.Button
	Public WithEvents cmbKeirikubun As System.Windows.Forms.ComboBox
	Public WithEvents Frame2 As System.Windows.Forms.GroupBox
	Public WithEvents comClose As System.Windows.Forms.Button
	Public WithEvents Image1 As System.Windows.Forms.PictureBox
	'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
	'Windows フォーム デザイナーを使用して変更できます。
	'コード エディターを使って変更しないでください。
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRpt_Shisan))
		Me.Frame3 = New System.Windows.Forms.GroupBox
		Me.PanelDate_0 = New System.Windows.Forms.Panel
		Me._lblDay_0 = New System.Windows.Forms.Label
		Me._lblMonth_0 = New System.Windows.Forms.Label
		Me._lblYear_0 = New System.Windows.Forms.Label
		Me._lblLabelDay_0 = New System.Windows.Forms.Label
		Me._lblLabelYear_0 = New System.Windows.Forms.Label
		Me._lblLabelMonth_0 = New System.Windows.Forms.Label
		Me.PanelDate_1 = New System.Windows.Forms.Panel
		Me._lblDay_1 = New System.Windows.Forms.Label
		Me._lblMonth_1 = New System.Windows.Forms.Label
		Me._lblYear_1 = New System.Windows.Forms.Label
		Me._lblLabelDay_1 = New System.Windows.Forms.Label
		Me._lblLabelMonth_1 = New System.Windows.Forms.Label
		Me._lblLabelYear_1 = New System.Windows.Forms.Label
		Me.Label2 = New System.Windows.Forms.Label
		Me.Label3 = New System.Windows.Forms.Label
		Me.Label4 = New System.Windows.Forms.Label
		Me.comPrint = New System.Windows.Forms.Button
		Me.Frame2 = New System.Windows.Forms.GroupBox
		Me.cmbKeirikubun = New System.Windows.Forms.ComboBox
		Me.comClose = New System.Windows.Forms.Button
		Me.Image1 = New System.Windows.Forms.PictureBox
		Me.Frame3.SuspendLayout()
		Me.PanelDate_0.SuspendLayout()
		Me.PanelDate_1.SuspendLayout()
		Me.Frame2.SuspendLayout()
		CType(Me.Image1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'Frame3
		'
		Me.Frame3.Controls.Add(Me.PanelDate_0)
		Me.Frame3.Controls.Add(Me.PanelDate_1)
		Me.Frame3.Controls.Add(Me.Label2)
		Me.Frame3.Controls.Add(Me.Label3)
		Me.Frame3.Controls.Add(Me.Label4)
		Me.Frame3.Location = New System.Drawing.Point(77, 77)
		Me.Frame3.Name = "Frame3"
		Me.Frame3.Padding = New System.Windows.Forms.Padding(0)
		Me.Frame3.Size = New System.Drawing.Size(421, 78)
		Me.Frame3.TabIndex = 4
		Me.Frame3.TabStop = False
		Me.Frame3.Text = "印刷期間"
		'
		'PanelDate_0
		'
		Me.PanelDate_0.Controls.Add(Me._lblDay_0)
		Me.PanelDate_0.Controls.Add(Me._lblMonth_0)
		Me.PanelDate_0.Controls.Add(Me._lblYear_0)
		Me.PanelDate_0.Controls.Add(Me._lblLabelDay_0)
		Me.PanelDate_0.Controls.Add(Me._lblLabelYear_0)
		Me.PanelDate_0.Controls.Add(Me._lblLabelMonth_0)
		Me.PanelDate_0.Location = New System.Drawing.Point(21, 42)
		Me.PanelDate_0.Name = "PanelDate_0"
		Me.PanelDate_0.Size = New System.Drawing.Size(169, 29)
		Me.PanelDate_0.TabIndex = 12
		'
		'_lblDay_0
		'
		Me._lblDay_0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._lblDay_0.Location = New System.Drawing.Point(119, 0)
		Me._lblDay_0.Name = "_lblDay_0"
		Me._lblDay_0.Size = New System.Drawing.Size(29, 22)
		Me._lblDay_0.TabIndex = 14
		Me._lblDay_0.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'_lblMonth_0
		'
		Me._lblMonth_0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._lblMonth_0.Location = New System.Drawing.Point(70, 0)
		Me._lblMonth_0.Name = "_lblMonth_0"
		Me._lblMonth_0.Size = New System.Drawing.Size(29, 22)
		Me._lblMonth_0.TabIndex = 15
		Me._lblMonth_0.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'_lblYear_0
		'
		Me._lblYear_0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._lblYear_0.Location = New System.Drawing.Point(0, 0)
		Me._lblYear_0.Name = "_lblYear_0"
		Me._lblYear_0.Size = New System.Drawing.Size(50, 22)
		Me._lblYear_0.TabIndex = 13
		Me._lblYear_0.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'_lblLabelDay_0
		'
		Me._lblLabelDay_0.Location = New System.Drawing.Point(147, 0)
		Me._lblLabelDay_0.Name = "_lblLabelDay_0"
		Me._lblLabelDay_0.Size = New System.Drawing.Size(22, 22)
		Me._lblLabelDay_0.TabIndex = 18
		Me._lblLabelDay_0.Text = "日"
		Me._lblLabelDay_0.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'_lblLabelYear_0
		'
		Me._lblLabelYear_0.Location = New System.Drawing.Point(49, 0)
		Me._lblLabelYear_0.Name = "_lblLabelYear_0"
		Me._lblLabelYear_0.Size = New System.Drawing.Size(22, 22)
		Me._lblLabelYear_0.TabIndex = 17
		Me._lblLabelYear_0.Text = "年"
		Me._lblLabelYear_0.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'_lblLabelMonth_0
		'
		Me._lblLabelMonth_0.Location = New System.Drawing.Point(98, 0)
		Me._lblLabelMonth_0.Name = "_lblLabelMonth_0"
		Me._lblLabelMonth_0.Size = New System.Drawing.Size(22, 22)
		Me._lblLabelMonth_0.TabIndex = 16
		Me._lblLabelMonth_0.Text = "月"
		Me._lblLabelMonth_0.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'PanelDate_1
		'
		Me.PanelDate_1.Controls.Add(Me._lblDay_1)
		Me.PanelDate_1.Controls.Add(Me._lblMonth_1)
		Me.PanelDate_1.Controls.Add(Me._lblYear_1)
		Me.PanelDate_1.Controls.Add(Me._lblLabelDay_1)
		Me.PanelDate_1.Controls.Add(Me._lblLabelMonth_1)
		Me.PanelDate_1.Controls.Add(Me._lblLabelYear_1)
		Me.PanelDate_1.Location = New System.Drawing.Point(224, 42)
		Me.PanelDate_1.Name = "PanelDate_1"
		Me.PanelDate_1.Size = New System.Drawing.Size(183, 29)
		Me.PanelDate_1.TabIndex = 5
		'
		'_lblDay_1
		'
		Me._lblDay_1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._lblDay_1.Location = New System.Drawing.Point(119, 0)
		Me._lblDay_1.Name = "_lblDay_1"
		Me._lblDay_1.Size = New System.Drawing.Size(29, 22)
		Me._lblDay_1.TabIndex = 7
		Me._lblDay_1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'_lblMonth_1
		'
		Me._lblMonth_1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._lblMonth_1.Location = New System.Drawing.Point(70, 0)
		Me._lblMonth_1.Name = "_lblMonth_1"
		Me._lblMonth_1.Size = New System.Drawing.Size(29, 22)
		Me._lblMonth_1.TabIndex = 8
		Me._lblMonth_1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'_lblYear_1
		'
		Me._lblYear_1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._lblYear_1.Location = New System.Drawing.Point(0, 0)
		Me._lblYear_1.Name = "_lblYear_1"
		Me._lblYear_1.Size = New System.Drawing.Size(50, 22)
		Me._lblYear_1.TabIndex = 6
		Me._lblYear_1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'_lblLabelDay_1
		'
		Me._lblLabelDay_1.Location = New System.Drawing.Point(147, 0)
		Me._lblLabelDay_1.Name = "_lblLabelDay_1"
		Me._lblLabelDay_1.Size = New System.Drawing.Size(22, 22)
		Me._lblLabelDay_1.TabIndex = 11
		Me._lblLabelDay_1.Text = "日"
		Me._lblLabelDay_1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'_lblLabelMonth_1
		'
		Me._lblLabelMonth_1.Location = New System.Drawing.Point(98, 0)
		Me._lblLabelMonth_1.Name = "_lblLabelMonth_1"
		Me._lblLabelMonth_1.Size = New System.Drawing.Size(22, 22)
		Me._lblLabelMonth_1.TabIndex = 10
		Me._lblLabelMonth_1.Text = "月"
		Me._lblLabelMonth_1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'_lblLabelYear_1
		'
		Me._lblLabelYear_1.Location = New System.Drawing.Point(49, 0)
		Me._lblLabelYear_1.Name = "_lblLabelYear_1"
		Me._lblLabelYear_1.Size = New System.Drawing.Size(22, 22)
		Me._lblLabelYear_1.TabIndex = 9
		Me._lblLabelYear_1.Text = "年"
		Me._lblLabelYear_1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'Label2
		'
		Me.Label2.Location = New System.Drawing.Point(196, 42)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(22, 22)
		Me.Label2.TabIndex = 21
		Me.Label2.Text = "～"
		Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'Label3
		'
		Me.Label3.Location = New System.Drawing.Point(21, 21)
		Me.Label3.Name = "Label3"
		Me.Label3.Size = New System.Drawing.Size(78, 22)
		Me.Label3.TabIndex = 20
		Me.Label3.Text = "開始日付"
		'
		'Label4
		'
		Me.Label4.Location = New System.Drawing.Point(224, 21)
		Me.Label4.Name = "Label4"
		Me.Label4.Size = New System.Drawing.Size(78, 22)
		Me.Label4.TabIndex = 19
		Me.Label4.Text = "完了日付"
		'
		'comPrint
		'
		Me.comPrint.Image = CType(resources.GetObject("comPrint.Image"), System.Drawing.Image)
		Me.comPrint.ImageAlign = System.Drawing.ContentAlignment.TopCenter
		Me.comPrint.Location = New System.Drawing.Point(273, 168)
		Me.comPrint.Name = "comPrint"
		Me.comPrint.Size = New System.Drawing.Size(106, 43)
		Me.comPrint.TabIndex = 3
		Me.comPrint.Text = "印　刷"
		Me.comPrint.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		'
		'Frame2
		'
		Me.Frame2.Controls.Add(Me.cmbKeirikubun)
		Me.Frame2.Location = New System.Drawing.Point(77, 7)
		Me.Frame2.Name = "Frame2"
		Me.Frame2.Padding = New System.Windows.Forms.Padding(0)
		Me.Frame2.Size = New System.Drawing.Size(421, 64)
		Me.Frame2.TabIndex = 1
		Me.Frame2.TabStop = False
		Me.Frame2.Text = "印刷サービス区分"
		'
		'cmbKeirikubun
		'
		Me.cmbKeirikubun.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbKeirikubun.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.cmbKeirikubun.Location = New System.Drawing.Point(21, 28)
		Me.cmbKeirikubun.Name = "cmbKeirikubun"
		Me.cmbKeirikubun.Size = New System.Drawing.Size(330, 24)
		Me.cmbKeirikubun.TabIndex = 2
		'
		'comClose
		'
		Me.comClose.Image = CType(resources.GetObject("comClose.Image"), System.Drawing.Image)
		Me.comClose.ImageAlign = System.Drawing.ContentAlignment.TopCenter
		Me.comClose.Location = New System.Drawing.Point(392, 168)
		Me.comClose.Name = "comClose"
		Me.comClose.Size = New System.Drawing.Size(106, 43)
		Me.comClose.TabIndex = 0
		Me.comClose.Text = "閉じる"
		Me.comClose.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		'
		'Image1
		'
		Me.Image1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.Image1.Image = CType(resources.GetObject("Image1.Image"), System.Drawing.Image)
		Me.Image1.Location = New System.Drawing.Point(7, 14)
		Me.Image1.Name = "Image1"
		Me.Image1.Size = New System.Drawing.Size(57, 57)
		Me.Image1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
		Me.Image1.TabIndex = 24
		Me.Image1.TabStop = False
		'
		'frmRpt_Shisan
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(510, 220)
		Me.ControlBox = False
		Me.Controls.Add(Me.Frame3)
		Me.Controls.Add(Me.comPrint)
		Me.Controls.Add(Me.Frame2)
		Me.Controls.Add(Me.comClose)
		Me.Controls.Add(Me.Image1)
		Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Location = New System.Drawing.Point(3, 22)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmRpt_Shisan"
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Frame3.ResumeLayout(False)
		Me.PanelDate_0.ResumeLayout(False)
		Me.PanelDate_1.ResumeLayout(False)
		Me.Frame2.ResumeLayout(False)
		CType(Me.Image1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub
#End Region 
End Class
