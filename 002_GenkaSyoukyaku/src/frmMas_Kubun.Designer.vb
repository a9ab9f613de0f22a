<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmMas_Kubun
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
	Public WithEvents lblCode As System.Windows.Forms.Label
	Public WithEvents txtKubunName As System.Windows.Forms.TextBox
	Public WithEvents comAddNew As System.Windows.Forms.Button
	Public WithEvents comEntery As System.Windows.Forms.Button
	Public WithEvents comDelete As System.Windows.Forms.Button
	Public WithEvents comCancel As System.Windows.Forms.Button
	Public WithEvents comKyoten As System.Windows.Forms.Button
	Public WithEvents comClose As System.Windows.Forms.Button
	'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
	'Windows フォーム デザイナを使用して変更できます。
	'コード エディタを使って変更しないでください。
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMas_Kubun))
    Me.MSFlexGrid1 = New AxMSFlexGridLib.AxMSFlexGrid
    Me.Frame1 = New System.Windows.Forms.GroupBox
    Me._Label1_0 = New System.Windows.Forms.Label
    Me._Label1_1 = New System.Windows.Forms.Label
    Me.lblCode = New System.Windows.Forms.Label
    Me.txtKubunName = New System.Windows.Forms.TextBox
    Me.comAddNew = New System.Windows.Forms.Button
    Me.comEntery = New System.Windows.Forms.Button
    Me.comDelete = New System.Windows.Forms.Button
    Me.comCancel = New System.Windows.Forms.Button
    Me.comKyoten = New System.Windows.Forms.Button
    Me.comClose = New System.Windows.Forms.Button
    CType(Me.MSFlexGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.Frame1.SuspendLayout()
    Me.SuspendLayout()
    '
    'MSFlexGrid1
    '
    Me.MSFlexGrid1.Location = New System.Drawing.Point(12, 12)
    Me.MSFlexGrid1.Name = "MSFlexGrid1"
    Me.MSFlexGrid1.Size = New System.Drawing.Size(300, 406)
    Me.MSFlexGrid1.TabIndex = 0
    Me.MSFlexGrid1.Cols = 2
    Me.MSFlexGrid1.FixedCols = 0
    Me.MSFlexGrid1.SelectionMode = MSFlexGridLib.SelectionModeSettings.flexSelectionByRow
    '
    'Frame1
    '
    Me.Frame1.Controls.Add(Me._Label1_0)
    Me.Frame1.Controls.Add(Me.lblCode)
    Me.Frame1.Controls.Add(Me._Label1_1)
    Me.Frame1.Controls.Add(Me.txtKubunName)
    Me.Frame1.Location = New System.Drawing.Point(324, 12)
    Me.Frame1.Name = "Frame1"
    Me.Frame1.Size = New System.Drawing.Size(244, 90)
    Me.Frame1.TabIndex = 1
    Me.Frame1.TabStop = False
    Me.Frame1.Text = "サービス区分"
    '
    '_Label1_0
    '
    Me._Label1_0.BackColor = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(255, Byte), Integer))
    Me._Label1_0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me._Label1_0.Location = New System.Drawing.Point(12, 24)
    Me._Label1_0.Name = "_Label1_0"
    Me._Label1_0.Size = New System.Drawing.Size(70, 20)
    Me._Label1_0.TabIndex = 10
    Me._Label1_0.Text = "番号"
    Me._Label1_0.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'lblCode
    '
    Me.lblCode.BackColor = System.Drawing.SystemColors.Control
    Me.lblCode.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.lblCode.Location = New System.Drawing.Point(84, 24)
    Me.lblCode.Name = "lblCode"
    Me.lblCode.Size = New System.Drawing.Size(60, 20)
    Me.lblCode.TabIndex = 11
    Me.lblCode.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    '
    '_Label1_1
    '
    Me._Label1_1.BackColor = Me._Label1_0.BackColor
    Me._Label1_1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me._Label1_1.Location = New System.Drawing.Point(12, 52)
    Me._Label1_1.Name = "_Label1_1"
    Me._Label1_1.Size = New System.Drawing.Size(70, 20)
    Me._Label1_1.TabIndex = 12
    Me._Label1_1.Text = "区分名"
    Me._Label1_1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'txtKubunName
    '
    Me.txtKubunName.Location = New System.Drawing.Point(84, 52)
    Me.txtKubunName.MaxLength = 50
    Me.txtKubunName.Name = "txtKubunName"
    Me.txtKubunName.Size = New System.Drawing.Size(148, 19)
    Me.txtKubunName.TabIndex = 0
    '
    'comAddNew
    '
    Me.comAddNew.BackColor = System.Drawing.SystemColors.Control
    Me.comAddNew.Image = CType(resources.GetObject("comAddNew.Image"), System.Drawing.Image)
    Me.comAddNew.ImageAlign = System.Drawing.ContentAlignment.TopCenter
    Me.comAddNew.Location = New System.Drawing.Point(336, 120)
    Me.comAddNew.Name = "comAddNew"
    Me.comAddNew.Size = New System.Drawing.Size(106, 43)
    Me.comAddNew.TabIndex = 2
    Me.comAddNew.Text = "新　規"
    Me.comAddNew.TextAlign = System.Drawing.ContentAlignment.BottomCenter
    Me.comAddNew.UseVisualStyleBackColor = False
    '
    'comEntery
    '
    Me.comEntery.BackColor = System.Drawing.SystemColors.Control
    Me.comEntery.Image = CType(resources.GetObject("comEntery.Image"), System.Drawing.Image)
    Me.comEntery.ImageAlign = System.Drawing.ContentAlignment.TopCenter
    Me.comEntery.Location = New System.Drawing.Point(456, 120)
    Me.comEntery.Name = "comEntery"
    Me.comEntery.Size = New System.Drawing.Size(106, 43)
    Me.comEntery.TabIndex = 3
    Me.comEntery.Text = "登　録"
    Me.comEntery.TextAlign = System.Drawing.ContentAlignment.BottomCenter
    Me.comEntery.UseVisualStyleBackColor = False
    '
    'comDelete
    '
    Me.comDelete.BackColor = System.Drawing.SystemColors.Control
    Me.comDelete.Image = CType(resources.GetObject("comDelete.Image"), System.Drawing.Image)
    Me.comDelete.ImageAlign = System.Drawing.ContentAlignment.TopCenter
    Me.comDelete.Location = New System.Drawing.Point(336, 175)
    Me.comDelete.Name = "comDelete"
    Me.comDelete.Size = New System.Drawing.Size(106, 43)
    Me.comDelete.TabIndex = 4
    Me.comDelete.Text = "削　除"
    Me.comDelete.TextAlign = System.Drawing.ContentAlignment.BottomCenter
    Me.comDelete.UseVisualStyleBackColor = False
    '
    'comCancel
    '
    Me.comCancel.BackColor = System.Drawing.SystemColors.Control
    Me.comCancel.Image = CType(resources.GetObject("comCancel.Image"), System.Drawing.Image)
    Me.comCancel.ImageAlign = System.Drawing.ContentAlignment.TopCenter
    Me.comCancel.Location = New System.Drawing.Point(456, 175)
    Me.comCancel.Name = "comCancel"
    Me.comCancel.Size = New System.Drawing.Size(106, 43)
    Me.comCancel.TabIndex = 5
    Me.comCancel.Text = "キャンセル"
    Me.comCancel.TextAlign = System.Drawing.ContentAlignment.BottomCenter
    Me.comCancel.UseVisualStyleBackColor = False
    '
    'comKyoten
    '
    Me.comKyoten.BackColor = System.Drawing.SystemColors.Control
    Me.comKyoten.Image = CType(resources.GetObject("comKyoten.Image"), System.Drawing.Image)
    Me.comKyoten.ImageAlign = System.Drawing.ContentAlignment.TopCenter
    Me.comKyoten.Location = New System.Drawing.Point(336, 250)
    Me.comKyoten.Name = "comKyoten"
    Me.comKyoten.Size = New System.Drawing.Size(226, 43)
    Me.comKyoten.TabIndex = 6
    Me.comKyoten.Text = "拠点区分の登録"
    Me.comKyoten.TextAlign = System.Drawing.ContentAlignment.BottomCenter
    Me.comKyoten.UseVisualStyleBackColor = False
    '
    'comClose
    '
    Me.comClose.BackColor = System.Drawing.SystemColors.Control
    Me.comClose.Image = CType(resources.GetObject("comClose.Image"), System.Drawing.Image)
    Me.comClose.ImageAlign = System.Drawing.ContentAlignment.TopCenter
    Me.comClose.Location = New System.Drawing.Point(456, 375)
    Me.comClose.Name = "comClose"
    Me.comClose.Size = New System.Drawing.Size(106, 43)
    Me.comClose.TabIndex = 7
    Me.comClose.TabStop = False
    Me.comClose.Text = "閉じる"
    Me.comClose.TextAlign = System.Drawing.ContentAlignment.BottomCenter
    Me.comClose.UseVisualStyleBackColor = False
    '
    'frmMas_Kubun
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.BackColor = System.Drawing.SystemColors.Control
    Me.ClientSize = New System.Drawing.Size(580, 460)
    Me.ControlBox = False
    Me.Controls.Add(Me.MSFlexGrid1)
    Me.Controls.Add(Me.Frame1)
    Me.Controls.Add(Me.comAddNew)
    Me.Controls.Add(Me.comEntery)
    Me.Controls.Add(Me.comDelete)
    Me.Controls.Add(Me.comCancel)
    Me.Controls.Add(Me.comKyoten)
    Me.Controls.Add(Me.comClose)
    Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "frmMas_Kubun"
    Me.ShowInTaskbar = False
    Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
    Me.Text = "サービス区分登録"
    CType(Me.MSFlexGrid1, System.ComponentModel.ISupportInitialize).EndInit()
    Me.Frame1.ResumeLayout(False)
    Me.Frame1.PerformLayout()
    Me.ResumeLayout(False)

  End Sub
#End Region
End Class
