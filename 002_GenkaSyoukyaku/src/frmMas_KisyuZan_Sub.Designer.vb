<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMas_KisyuZan_Sub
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
    Public WithEvents comClose As System.Windows.Forms.Button
    Public WithEvents comEntery As System.Windows.Forms.Button
    Public WithEvents lblName As System.Windows.Forms.Label
    Public WithEvents lblInfoType As System.Windows.Forms.Label
    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMas_KisyuZan_Sub))
        Me.comClose = New System.Windows.Forms.Button
        Me.comEntery = New System.Windows.Forms.Button
        Me.lblName = New System.Windows.Forms.Label
        Me.lblInfoType = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.TextBoxKamokuCode = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtZaimuKoteiCode = New System.Windows.Forms.TextBox
        Me.lblZaimuCode = New System.Windows.Forms.Label
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'comClose
        '
        Me.comClose.BackColor = System.Drawing.SystemColors.Control
        Me.comClose.Cursor = System.Windows.Forms.Cursors.Default
        Me.comClose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comClose.Image = CType(resources.GetObject("comClose.Image"), System.Drawing.Image)
        Me.comClose.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.comClose.Location = New System.Drawing.Point(252, 132)
        Me.comClose.Name = "comClose"
        Me.comClose.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comClose.Size = New System.Drawing.Size(106, 43)
        Me.comClose.TabIndex = 3
        Me.comClose.TabStop = False
        Me.comClose.Text = "閉じる"
        Me.comClose.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.comClose.UseVisualStyleBackColor = False
        '
        'comEntery
        '
        Me.comEntery.BackColor = System.Drawing.SystemColors.Control
        Me.comEntery.Cursor = System.Windows.Forms.Cursors.Default
        Me.comEntery.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comEntery.Image = CType(resources.GetObject("comEntery.Image"), System.Drawing.Image)
        Me.comEntery.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.comEntery.Location = New System.Drawing.Point(140, 132)
        Me.comEntery.Name = "comEntery"
        Me.comEntery.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comEntery.Size = New System.Drawing.Size(106, 43)
        Me.comEntery.TabIndex = 1
        Me.comEntery.Text = "登   録"
        Me.comEntery.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.comEntery.UseVisualStyleBackColor = False
        '
        'lblName
        '
        Me.lblName.BackColor = System.Drawing.SystemColors.Info
        Me.lblName.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblName.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblName.Location = New System.Drawing.Point(91, 7)
        Me.lblName.Name = "lblName"
        Me.lblName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblName.Size = New System.Drawing.Size(267, 22)
        Me.lblName.TabIndex = 5
        Me.lblName.Text = "Label3"
        Me.lblName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblInfoType
        '
        Me.lblInfoType.BackColor = System.Drawing.SystemColors.Control
        Me.lblInfoType.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblInfoType.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfoType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInfoType.Location = New System.Drawing.Point(14, 7)
        Me.lblInfoType.Name = "lblInfoType"
        Me.lblInfoType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfoType.Size = New System.Drawing.Size(76, 22)
        Me.lblInfoType.TabIndex = 4
        Me.lblInfoType.Text = "資産名称"
        Me.lblInfoType.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.TextBoxKamokuCode)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txtZaimuKoteiCode)
        Me.GroupBox1.Controls.Add(Me.lblZaimuCode)
        Me.GroupBox1.Location = New System.Drawing.Point(14, 41)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(344, 84)
        Me.GroupBox1.TabIndex = 6
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "財務会計設定"
        '
        'TextBoxKamokuCode
        '
        Me.TextBoxKamokuCode.AcceptsReturn = True
        Me.TextBoxKamokuCode.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxKamokuCode.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextBoxKamokuCode.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextBoxKamokuCode.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBoxKamokuCode.Location = New System.Drawing.Point(157, 54)
        Me.TextBoxKamokuCode.MaxLength = 5
        Me.TextBoxKamokuCode.Name = "TextBoxKamokuCode"
        Me.TextBoxKamokuCode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextBoxKamokuCode.Size = New System.Drawing.Size(71, 20)
        Me.TextBoxKamokuCode.TabIndex = 5
        Me.TextBoxKamokuCode.Text = "1234567890"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(75, 54)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(80, 20)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "科目コード"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtZaimuKoteiCode
        '
        Me.txtZaimuKoteiCode.AcceptsReturn = True
        Me.txtZaimuKoteiCode.BackColor = System.Drawing.SystemColors.Window
        Me.txtZaimuKoteiCode.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtZaimuKoteiCode.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtZaimuKoteiCode.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtZaimuKoteiCode.Location = New System.Drawing.Point(157, 28)
        Me.txtZaimuKoteiCode.MaxLength = 6
        Me.txtZaimuKoteiCode.Name = "txtZaimuKoteiCode"
        Me.txtZaimuKoteiCode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtZaimuKoteiCode.Size = New System.Drawing.Size(71, 20)
        Me.txtZaimuKoteiCode.TabIndex = 3
        Me.txtZaimuKoteiCode.Text = "1234567890"
        '
        'lblZaimuCode
        '
        Me.lblZaimuCode.BackColor = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblZaimuCode.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblZaimuCode.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblZaimuCode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblZaimuCode.Location = New System.Drawing.Point(75, 28)
        Me.lblZaimuCode.Name = "lblZaimuCode"
        Me.lblZaimuCode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblZaimuCode.Size = New System.Drawing.Size(80, 20)
        Me.lblZaimuCode.TabIndex = 4
        Me.lblZaimuCode.Text = "固定コード"
        Me.lblZaimuCode.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmMas_KisyuZan_Sub
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(370, 184)
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.comClose)
        Me.Controls.Add(Me.comEntery)
        Me.Controls.Add(Me.lblName)
        Me.Controls.Add(Me.lblInfoType)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMas_KisyuZan_Sub"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "財務会計科目登録"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Public WithEvents TextBoxKamokuCode As System.Windows.Forms.TextBox
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents txtZaimuKoteiCode As System.Windows.Forms.TextBox
    Public WithEvents lblZaimuCode As System.Windows.Forms.Label
#End Region
End Class
