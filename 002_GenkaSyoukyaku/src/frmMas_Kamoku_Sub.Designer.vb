<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMas_Kamoku_Sub
#Region "Windows フォーム デザイナで生成されたコード "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'この呼び出しは Windows フォーム デザイナで必要です。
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
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents txtKamokuName As System.Windows.Forms.TextBox
    Public WithEvents comCancel As System.Windows.Forms.Button
    Public WithEvents comEntery As System.Windows.Forms.Button
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents lblInfoType As System.Windows.Forms.Label
    Public WithEvents lblTotalName As System.Windows.Forms.Label
    Public WithEvents Line1 As Microsoft.VisualBasic.PowerPacks.LineShape
    Public WithEvents Line2 As Microsoft.VisualBasic.PowerPacks.LineShape
    Public WithEvents ShapeContainer1 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMas_Kamoku_Sub))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ShapeContainer1 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer
        Me.Line1 = New Microsoft.VisualBasic.PowerPacks.LineShape
        Me.Line2 = New Microsoft.VisualBasic.PowerPacks.LineShape
        Me.txtKamokuName = New System.Windows.Forms.TextBox
        Me.comCancel = New System.Windows.Forms.Button
        Me.comEntery = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblInfoType = New System.Windows.Forms.Label
        Me.lblTotalName = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'ShapeContainer1
        '
        Me.ShapeContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ShapeContainer1.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer1.Name = "ShapeContainer1"
        Me.ShapeContainer1.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.Line1, Me.Line2})
        Me.ShapeContainer1.Size = New System.Drawing.Size(504, 145)
        Me.ShapeContainer1.TabIndex = 7
        Me.ShapeContainer1.TabStop = False
        '
        'Line1
        '
        Me.Line1.BorderColor = System.Drawing.SystemColors.AppWorkspace
        Me.Line1.Name = "Line1"
        Me.Line1.X1 = 7
        Me.Line1.X2 = 487
        Me.Line1.Y1 = 39
        Me.Line1.Y2 = 39
        '
        'Line2
        '
        Me.Line2.BorderColor = System.Drawing.SystemColors.HighlightText
        Me.Line2.Name = "Line2"
        Me.Line2.X1 = 7
        Me.Line2.X2 = 489
        Me.Line2.Y1 = 40
        Me.Line2.Y2 = 40
        '
        'txtKamokuName
        '
        Me.txtKamokuName.AcceptsReturn = True
        Me.txtKamokuName.BackColor = System.Drawing.SystemColors.Window
        Me.txtKamokuName.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtKamokuName.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtKamokuName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtKamokuName.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtKamokuName.Location = New System.Drawing.Point(114, 53)
        Me.txtKamokuName.MaxLength = 0
        Me.txtKamokuName.Name = "txtKamokuName"
        Me.txtKamokuName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtKamokuName.Size = New System.Drawing.Size(272, 20)
        Me.txtKamokuName.TabIndex = 0
        Me.txtKamokuName.Text = "１２３４５６７８９０１２３４５６７８９０１２３４５"
        '
        'comCancel
        '
        Me.comCancel.BackColor = System.Drawing.SystemColors.Control
        Me.comCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.comCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comCancel.Image = CType(resources.GetObject("comCancel.Image"), System.Drawing.Image)
        Me.comCancel.Location = New System.Drawing.Point(383, 90)
        Me.comCancel.Name = "comCancel"
        Me.comCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comCancel.Size = New System.Drawing.Size(106, 43)
        Me.comCancel.TabIndex = 3
        Me.comCancel.TabStop = False
        Me.comCancel.Text = "キャンセル"
        Me.comCancel.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.comCancel.UseVisualStyleBackColor = False
        '
        'comEntery
        '
        Me.comEntery.BackColor = System.Drawing.SystemColors.Control
        Me.comEntery.Cursor = System.Windows.Forms.Cursors.Default
        Me.comEntery.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comEntery.Image = CType(resources.GetObject("comEntery.Image"), System.Drawing.Image)
        Me.comEntery.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.comEntery.Location = New System.Drawing.Point(271, 90)
        Me.comEntery.Name = "comEntery"
        Me.comEntery.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comEntery.Size = New System.Drawing.Size(106, 43)
        Me.comEntery.TabIndex = 1
        Me.comEntery.Text = "登   録"
        Me.comEntery.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.comEntery.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(16, 53)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(99, 20)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "補助科目名"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblInfoType
        '
        Me.lblInfoType.BackColor = System.Drawing.SystemColors.Control
        Me.lblInfoType.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblInfoType.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfoType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInfoType.Location = New System.Drawing.Point(16, 8)
        Me.lblInfoType.Name = "lblInfoType"
        Me.lblInfoType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfoType.Size = New System.Drawing.Size(99, 20)
        Me.lblInfoType.TabIndex = 5
        Me.lblInfoType.Text = "集計先"
        Me.lblInfoType.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTotalName
        '
        Me.lblTotalName.BackColor = System.Drawing.SystemColors.Info
        Me.lblTotalName.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTotalName.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTotalName.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTotalName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTotalName.Location = New System.Drawing.Point(114, 8)
        Me.lblTotalName.Name = "lblTotalName"
        Me.lblTotalName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTotalName.Size = New System.Drawing.Size(372, 20)
        Me.lblTotalName.TabIndex = 4
        Me.lblTotalName.Text = "Label3"
        Me.lblTotalName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmMas_Kamoku_Sub
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(504, 145)
        Me.ControlBox = False
        Me.Controls.Add(Me.txtKamokuName)
        Me.Controls.Add(Me.comCancel)
        Me.Controls.Add(Me.comEntery)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblInfoType)
        Me.Controls.Add(Me.lblTotalName)
        Me.Controls.Add(Me.ShapeContainer1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(3, 21)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMas_Kamoku_Sub"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "補助科目の追加"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region
End Class
