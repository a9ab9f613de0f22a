<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDen_Set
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
	Public WithEvents cmbKeirikubun As System.Windows.Forms.ComboBox
	Public WithEvents Frame2 As System.Windows.Forms.GroupBox
	Public WithEvents cmbMonth As System.Windows.Forms.ComboBox
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents Frame3 As System.Windows.Forms.GroupBox
	Public WithEvents comCreate As System.Windows.Forms.Button
	Public WithEvents comClose As System.Windows.Forms.Button
	Public WithEvents Image1 As System.Windows.Forms.PictureBox
	'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
	'Windows フォーム デザイナーを使用して変更できます。
	'コード エディターを使って変更しないでください。
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDen_Set))
		Me.Frame2 = New System.Windows.Forms.GroupBox
		Me.cmbKeirikubun = New System.Windows.Forms.ComboBox
		Me.Frame3 = New System.Windows.Forms.GroupBox
		Me.cmbMonth = New System.Windows.Forms.ComboBox
		Me.Label1 = New System.Windows.Forms.Label
		Me.comCreate = New System.Windows.Forms.Button
		Me.comClose = New System.Windows.Forms.Button
		Me.Image1 = New System.Windows.Forms.PictureBox
		Me.Frame2.SuspendLayout()
		Me.Frame3.SuspendLayout()
		CType(Me.Image1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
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
		Me.Frame2.Text = "伝票作成サービス区分"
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
		'Frame3
		'
		Me.Frame3.Controls.Add(Me.cmbMonth)
		Me.Frame3.Controls.Add(Me.Label1)
		Me.Frame3.Location = New System.Drawing.Point(77, 77)
		Me.Frame3.Name = "Frame3"
		Me.Frame3.Padding = New System.Windows.Forms.Padding(0)
		Me.Frame3.Size = New System.Drawing.Size(421, 64)
		Me.Frame3.TabIndex = 3
		Me.Frame3.TabStop = False
		Me.Frame3.Text = "作成月"
		'
		'cmbMonth
		'
		Me.cmbMonth.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbMonth.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.cmbMonth.Location = New System.Drawing.Point(21, 28)
		Me.cmbMonth.Name = "cmbMonth"
		Me.cmbMonth.Size = New System.Drawing.Size(80, 24)
		Me.cmbMonth.TabIndex = 4
		'
		'Label1
		'
		Me.Label1.Location = New System.Drawing.Point(107, 30)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(300, 22)
		Me.Label1.TabIndex = 7
		Me.Label1.Text = "分の減価償却費・国庫補助金等特別積立金取崩額"
		'
		'comCreate
		'
		Me.comCreate.Image = CType(resources.GetObject("comCreate.Image"), System.Drawing.Image)
		Me.comCreate.ImageAlign = System.Drawing.ContentAlignment.TopCenter
		Me.comCreate.Location = New System.Drawing.Point(273, 154)
		Me.comCreate.Name = "comCreate"
		Me.comCreate.Size = New System.Drawing.Size(106, 43)
		Me.comCreate.TabIndex = 5
		Me.comCreate.Text = "作　成"
		Me.comCreate.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		'
		'comClose
		'
		Me.comClose.Image = CType(resources.GetObject("comClose.Image"), System.Drawing.Image)
		Me.comClose.ImageAlign = System.Drawing.ContentAlignment.TopCenter
		Me.comClose.Location = New System.Drawing.Point(392, 154)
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
		Me.Image1.TabIndex = 6
		Me.Image1.TabStop = False
		'
		'frmDen_Set
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(510, 228)
		Me.ControlBox = False
		Me.Controls.Add(Me.Frame2)
		Me.Controls.Add(Me.Frame3)
		Me.Controls.Add(Me.comCreate)
		Me.Controls.Add(Me.comClose)
		Me.Controls.Add(Me.Image1)
		Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Location = New System.Drawing.Point(3, 22)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmDen_Set"
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = "伝票作成"
		Me.Frame2.ResumeLayout(False)
		Me.Frame3.ResumeLayout(False)
		CType(Me.Image1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub
#End Region 
End Class
