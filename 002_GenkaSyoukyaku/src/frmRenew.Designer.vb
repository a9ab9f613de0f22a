<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRenew
#Region "Windows フォーム デザイナーで生成されたコード "
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()
        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()
    End Sub
    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    Public WithEvents comBackU As System.Windows.Forms.Button
    Public WithEvents comStart As System.Windows.Forms.Button
    Public WithEvents comClose As System.Windows.Forms.Button
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents Shape1 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Public WithEvents lblYear_2 As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents lblYear_1 As System.Windows.Forms.Label
    Public WithEvents ShapeContainer1 As Microsoft.VisualBasic.PowerPacks.ShapeContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRenew))
    Me.ShapeContainer1 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
    Me.Shape1 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
    Me.comBackU = New System.Windows.Forms.Button()
    Me.comStart = New System.Windows.Forms.Button()
    Me.comClose = New System.Windows.Forms.Button()
    Me.Label5 = New System.Windows.Forms.Label()
    Me.Label4 = New System.Windows.Forms.Label()
    Me.Label2 = New System.Windows.Forms.Label()
    Me.Label1 = New System.Windows.Forms.Label()
    Me.lblYear_2 = New System.Windows.Forms.Label()
    Me.Label3 = New System.Windows.Forms.Label()
    Me.lblYear_1 = New System.Windows.Forms.Label()
    Me.SuspendLayout()
    '
    'ShapeContainer1
    '
    Me.ShapeContainer1.Location = New System.Drawing.Point(0, 0)
    Me.ShapeContainer1.Margin = New System.Windows.Forms.Padding(0)
    Me.ShapeContainer1.Name = "ShapeContainer1"
    Me.ShapeContainer1.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.Shape1})
    Me.ShapeContainer1.Size = New System.Drawing.Size(465, 220)
    Me.ShapeContainer1.TabIndex = 10
    Me.ShapeContainer1.TabStop = False
    '
    'Shape1
    '
    Me.Shape1.BackColor = System.Drawing.SystemColors.Info
    Me.Shape1.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
    Me.Shape1.BorderColor = System.Drawing.SystemColors.WindowText
    Me.Shape1.CornerRadius = 9
    Me.Shape1.FillColor = System.Drawing.Color.Black
    Me.Shape1.Location = New System.Drawing.Point(7, 7)
    Me.Shape1.Name = "Shape1"
    Me.Shape1.Size = New System.Drawing.Size(447, 81)
    '
    'comBackU
    '
    Me.comBackU.BackColor = System.Drawing.SystemColors.Control
    Me.comBackU.Cursor = System.Windows.Forms.Cursors.Default
    Me.comBackU.ForeColor = System.Drawing.SystemColors.ControlText
    Me.comBackU.Image = CType(resources.GetObject("comBackU.Image"), System.Drawing.Image)
    Me.comBackU.Location = New System.Drawing.Point(12, 167)
    Me.comBackU.Name = "comBackU"
    Me.comBackU.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.comBackU.Size = New System.Drawing.Size(106, 43)
    Me.comBackU.TabIndex = 8
    Me.comBackU.Text = "バックアップ"
    Me.comBackU.TextAlign = System.Drawing.ContentAlignment.BottomCenter
    Me.comBackU.UseVisualStyleBackColor = False
    '
    'comStart
    '
    Me.comStart.BackColor = System.Drawing.SystemColors.Control
    Me.comStart.Cursor = System.Windows.Forms.Cursors.Default
    Me.comStart.ForeColor = System.Drawing.SystemColors.ControlText
    Me.comStart.Image = CType(resources.GetObject("comStart.Image"), System.Drawing.Image)
    Me.comStart.Location = New System.Drawing.Point(237, 167)
    Me.comStart.Name = "comStart"
    Me.comStart.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.comStart.Size = New System.Drawing.Size(106, 43)
    Me.comStart.TabIndex = 5
    Me.comStart.Text = "開　始"
    Me.comStart.TextAlign = System.Drawing.ContentAlignment.BottomCenter
    Me.comStart.UseVisualStyleBackColor = False
    '
    'comClose
    '
    Me.comClose.BackColor = System.Drawing.SystemColors.Control
    Me.comClose.Cursor = System.Windows.Forms.Cursors.Default
    Me.comClose.ForeColor = System.Drawing.SystemColors.ControlText
    Me.comClose.Image = CType(resources.GetObject("comClose.Image"), System.Drawing.Image)
    Me.comClose.ImageAlign = System.Drawing.ContentAlignment.TopCenter
    Me.comClose.Location = New System.Drawing.Point(349, 167)
    Me.comClose.Name = "comClose"
    Me.comClose.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.comClose.Size = New System.Drawing.Size(106, 43)
    Me.comClose.TabIndex = 0
    Me.comClose.Text = "閉じる"
    Me.comClose.TextAlign = System.Drawing.ContentAlignment.BottomCenter
    Me.comClose.UseVisualStyleBackColor = False
    '
    'Label5
    '
    Me.Label5.AutoSize = True
    Me.Label5.BackColor = System.Drawing.SystemColors.Info
    Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
    Me.Label5.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
    Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
    Me.Label5.Location = New System.Drawing.Point(22, 30)
    Me.Label5.Name = "Label5"
    Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.Label5.Size = New System.Drawing.Size(288, 13)
    Me.Label5.TabIndex = 9
    Me.Label5.Text = "年次更新はすべてのサービス区分に対して行われます。"
    '
    'Label4
    '
    Me.Label4.AutoSize = True
    Me.Label4.BackColor = System.Drawing.SystemColors.Info
    Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
    Me.Label4.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
    Me.Label4.ForeColor = System.Drawing.Color.Red
    Me.Label4.Location = New System.Drawing.Point(22, 68)
    Me.Label4.Name = "Label4"
    Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.Label4.Size = New System.Drawing.Size(384, 13)
    Me.Label4.TabIndex = 7
    Me.Label4.Text = "現在の状態を保持するために「バックアップ」しておくことを、おすすめします。"
    '
    'Label2
    '
    Me.Label2.AutoSize = True
    Me.Label2.BackColor = System.Drawing.SystemColors.Info
    Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
    Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
    Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
    Me.Label2.Location = New System.Drawing.Point(22, 52)
    Me.Label2.Name = "Label2"
    Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.Label2.Size = New System.Drawing.Size(187, 13)
    Me.Label2.TabIndex = 6
    Me.Label2.Text = "年次更新をすると元に戻れません。"
    '
    'Label1
    '
    Me.Label1.AutoSize = True
    Me.Label1.BackColor = System.Drawing.SystemColors.Info
    Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
    Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
    Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
    Me.Label1.Location = New System.Drawing.Point(22, 14)
    Me.Label1.Name = "Label1"
    Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.Label1.Size = New System.Drawing.Size(134, 13)
    Me.Label1.TabIndex = 1
    Me.Label1.Text = "処理年度を更新します。"
    '
    'lblYear_2
    '
    Me.lblYear_2.AutoSize = True
    Me.lblYear_2.BackColor = System.Drawing.SystemColors.Control
    Me.lblYear_2.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblYear_2.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblYear_2.Location = New System.Drawing.Point(163, 121)
    Me.lblYear_2.Name = "lblYear_2"
    Me.lblYear_2.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblYear_2.Size = New System.Drawing.Size(49, 13)
    Me.lblYear_2.TabIndex = 4
    Me.lblYear_2.Text = "Label4"
    '
    'Label3
    '
    Me.Label3.AutoSize = True
    Me.Label3.BackColor = System.Drawing.SystemColors.Control
    Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
    Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
    Me.Label3.Location = New System.Drawing.Point(106, 121)
    Me.Label3.Name = "Label3"
    Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.Label3.Size = New System.Drawing.Size(21, 13)
    Me.Label3.TabIndex = 3
    Me.Label3.Text = "→"
    '
    'lblYear_1
    '
    Me.lblYear_1.AutoSize = True
    Me.lblYear_1.BackColor = System.Drawing.SystemColors.Control
    Me.lblYear_1.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblYear_1.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblYear_1.Location = New System.Drawing.Point(33, 121)
    Me.lblYear_1.Name = "lblYear_1"
    Me.lblYear_1.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblYear_1.Size = New System.Drawing.Size(49, 13)
    Me.lblYear_1.TabIndex = 2
    Me.lblYear_1.Text = "Label2"
    '
    'frmRenew
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.BackColor = System.Drawing.SystemColors.Control
    Me.ClientSize = New System.Drawing.Size(465, 220)
    Me.ControlBox = False
    Me.Controls.Add(Me.comBackU)
    Me.Controls.Add(Me.comStart)
    Me.Controls.Add(Me.comClose)
    Me.Controls.Add(Me.Label5)
    Me.Controls.Add(Me.Label4)
    Me.Controls.Add(Me.Label2)
    Me.Controls.Add(Me.Label1)
    Me.Controls.Add(Me.lblYear_2)
    Me.Controls.Add(Me.Label3)
    Me.Controls.Add(Me.lblYear_1)
    Me.Controls.Add(Me.ShapeContainer1)
    Me.Cursor = System.Windows.Forms.Cursors.Default
    Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
    Me.Location = New System.Drawing.Point(3, 22)
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "frmRenew"
    Me.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.ShowInTaskbar = False
    Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
    Me.Text = "処理年度更新"
    Me.TransparencyKey = System.Drawing.Color.Transparent
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
#End Region 
End Class
