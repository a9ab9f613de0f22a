<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmMas_KyotenEdit
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmMas_KyotenEdit))
        Me.Label1 = New System.Windows.Forms.Label
        Me.TextBoxKyotenName = New System.Windows.Forms.TextBox
        Me.LabelMessage = New System.Windows.Forms.Label
        Me.comEntery = New System.Windows.Forms.Button
        Me.comCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(17, 57)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(49, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "拠点名"
        '
        'TextBoxKyotenName
        '
        Me.TextBoxKyotenName.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.TextBoxKyotenName.Location = New System.Drawing.Point(72, 54)
        Me.TextBoxKyotenName.MaxLength = 40
        Me.TextBoxKyotenName.Name = "TextBoxKyotenName"
        Me.TextBoxKyotenName.Size = New System.Drawing.Size(297, 20)
        Me.TextBoxKyotenName.TabIndex = 1
        Me.TextBoxKyotenName.Text = "０１２３４５６７８９０１２３４５６７８９"
        '
        'LabelMessage
        '
        Me.LabelMessage.AutoSize = True
        Me.LabelMessage.Location = New System.Drawing.Point(17, 20)
        Me.LabelMessage.Name = "LabelMessage"
        Me.LabelMessage.Size = New System.Drawing.Size(217, 13)
        Me.LabelMessage.TabIndex = 2
        Me.LabelMessage.Text = "拠点区分名を入力してください。"
        '
        'comEntery
        '
        Me.comEntery.BackColor = System.Drawing.SystemColors.Control
        Me.comEntery.Cursor = System.Windows.Forms.Cursors.Default
        Me.comEntery.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comEntery.Image = CType(resources.GetObject("comEntery.Image"), System.Drawing.Image)
        Me.comEntery.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.comEntery.Location = New System.Drawing.Point(141, 87)
        Me.comEntery.Name = "comEntery"
        Me.comEntery.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comEntery.Size = New System.Drawing.Size(106, 43)
        Me.comEntery.TabIndex = 11
        Me.comEntery.Text = "登   録"
        Me.comEntery.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.comEntery.UseVisualStyleBackColor = False
        '
        'comCancel
        '
        Me.comCancel.BackColor = System.Drawing.SystemColors.Control
        Me.comCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.comCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comCancel.Image = CType(resources.GetObject("comCancel.Image"), System.Drawing.Image)
        Me.comCancel.Location = New System.Drawing.Point(263, 87)
        Me.comCancel.Name = "comCancel"
        Me.comCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comCancel.Size = New System.Drawing.Size(106, 43)
        Me.comCancel.TabIndex = 10
        Me.comCancel.Text = "キャンセル"
        Me.comCancel.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.comCancel.UseVisualStyleBackColor = False
        '
        'FrmMas_KyotenEdit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(397, 142)
        Me.Controls.Add(Me.comEntery)
        Me.Controls.Add(Me.comCancel)
        Me.Controls.Add(Me.LabelMessage)
        Me.Controls.Add(Me.TextBoxKyotenName)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmMas_KyotenEdit"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "拠点区分名の登録"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TextBoxKyotenName As System.Windows.Forms.TextBox
    Friend WithEvents LabelMessage As System.Windows.Forms.Label
    Public WithEvents comEntery As System.Windows.Forms.Button
    Public WithEvents comCancel As System.Windows.Forms.Button
End Class
