Imports System.Windows.Forms
Imports System.Environment

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMas_Kyoten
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

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMas_Kyoten))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.comClose = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.ButtonKyotenEdit = New System.Windows.Forms.Button()
        Me.comDelete = New System.Windows.Forms.Button()
        Me.comAddNew = New System.Windows.Forms.Button()
        Me.comEntery = New System.Windows.Forms.Button()
        Me.comCancel = New System.Windows.Forms.Button()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.MSFlexGridNoneKyotenService = New AxMSFlexGridLib.AxMSFlexGrid()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.ButtonAllRemove = New System.Windows.Forms.Button()
        Me.ButtonAllIns = New System.Windows.Forms.Button()
        Me.ButtonRemove = New System.Windows.Forms.Button()
        Me.ButtonIns = New System.Windows.Forms.Button()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.MSFlexGridKyotenService = New AxMSFlexGridLib.AxMSFlexGrid()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.PanelKyoten = New System.Windows.Forms.Panel()
        Me.ComboBoxKyoten = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel6.SuspendLayout()
        CType(Me.MSFlexGridNoneKyotenService, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel7.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.Panel9.SuspendLayout()
        CType(Me.MSFlexGridKyotenService, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel5.SuspendLayout()
        Me.PanelKyoten.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.comClose)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(8, 486)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(772, 59)
        Me.Panel1.TabIndex = 0
        '
        'comClose
        '
        Me.comClose.BackColor = System.Drawing.SystemColors.Control
        Me.comClose.Cursor = System.Windows.Forms.Cursors.Default
        Me.comClose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comClose.Image = CType(resources.GetObject("comClose.Image"), System.Drawing.Image)
        Me.comClose.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.comClose.Location = New System.Drawing.Point(656, 6)
        Me.comClose.Name = "comClose"
        Me.comClose.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comClose.Size = New System.Drawing.Size(106, 43)
        Me.comClose.TabIndex = 15
        Me.comClose.TabStop = False
        Me.comClose.Text = "閉じる"
        Me.comClose.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.comClose.UseVisualStyleBackColor = False
        '
        'Panel2
        '
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(8, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(772, 12)
        Me.Panel2.TabIndex = 1
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.ButtonKyotenEdit)
        Me.Panel4.Controls.Add(Me.comDelete)
        Me.Panel4.Controls.Add(Me.comAddNew)
        Me.Panel4.Controls.Add(Me.comEntery)
        Me.Panel4.Controls.Add(Me.comCancel)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel4.Location = New System.Drawing.Point(650, 12)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(130, 474)
        Me.Panel4.TabIndex = 6
        '
        'ButtonKyotenEdit
        '
        Me.ButtonKyotenEdit.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonKyotenEdit.Cursor = System.Windows.Forms.Cursors.Default
        Me.ButtonKyotenEdit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ButtonKyotenEdit.Image = CType(resources.GetObject("ButtonKyotenEdit.Image"), System.Drawing.Image)
        Me.ButtonKyotenEdit.Location = New System.Drawing.Point(14, 55)
        Me.ButtonKyotenEdit.Name = "ButtonKyotenEdit"
        Me.ButtonKyotenEdit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ButtonKyotenEdit.Size = New System.Drawing.Size(106, 43)
        Me.ButtonKyotenEdit.TabIndex = 16
        Me.ButtonKyotenEdit.TabStop = False
        Me.ButtonKyotenEdit.Text = "拠点編集"
        Me.ButtonKyotenEdit.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ButtonKyotenEdit.UseVisualStyleBackColor = False
        '
        'comDelete
        '
        Me.comDelete.BackColor = System.Drawing.SystemColors.Control
        Me.comDelete.Cursor = System.Windows.Forms.Cursors.Default
        Me.comDelete.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comDelete.Image = CType(resources.GetObject("comDelete.Image"), System.Drawing.Image)
        Me.comDelete.Location = New System.Drawing.Point(14, 205)
        Me.comDelete.Name = "comDelete"
        Me.comDelete.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comDelete.Size = New System.Drawing.Size(106, 43)
        Me.comDelete.TabIndex = 15
        Me.comDelete.TabStop = False
        Me.comDelete.Text = "拠点削除"
        Me.comDelete.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.comDelete.UseVisualStyleBackColor = False
        '
        'comAddNew
        '
        Me.comAddNew.BackColor = System.Drawing.SystemColors.Control
        Me.comAddNew.Cursor = System.Windows.Forms.Cursors.Default
        Me.comAddNew.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comAddNew.Image = CType(resources.GetObject("comAddNew.Image"), System.Drawing.Image)
        Me.comAddNew.Location = New System.Drawing.Point(14, 6)
        Me.comAddNew.Name = "comAddNew"
        Me.comAddNew.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comAddNew.Size = New System.Drawing.Size(106, 43)
        Me.comAddNew.TabIndex = 14
        Me.comAddNew.TabStop = False
        Me.comAddNew.Text = "拠点新規"
        Me.comAddNew.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.comAddNew.UseVisualStyleBackColor = False
        '
        'comEntery
        '
        Me.comEntery.BackColor = System.Drawing.SystemColors.Control
        Me.comEntery.Cursor = System.Windows.Forms.Cursors.Default
        Me.comEntery.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comEntery.Image = CType(resources.GetObject("comEntery.Image"), System.Drawing.Image)
        Me.comEntery.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.comEntery.Location = New System.Drawing.Point(14, 107)
        Me.comEntery.Name = "comEntery"
        Me.comEntery.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comEntery.Size = New System.Drawing.Size(106, 43)
        Me.comEntery.TabIndex = 13
        Me.comEntery.TabStop = False
        Me.comEntery.Text = "拠点登録"
        Me.comEntery.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.comEntery.UseVisualStyleBackColor = False
        '
        'comCancel
        '
        Me.comCancel.BackColor = System.Drawing.SystemColors.Control
        Me.comCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.comCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comCancel.Image = CType(resources.GetObject("comCancel.Image"), System.Drawing.Image)
        Me.comCancel.Location = New System.Drawing.Point(14, 156)
        Me.comCancel.Name = "comCancel"
        Me.comCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comCancel.Size = New System.Drawing.Size(106, 43)
        Me.comCancel.TabIndex = 12
        Me.comCancel.TabStop = False
        Me.comCancel.Text = "拠点ｷｬﾝｾﾙ"
        Me.comCancel.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.comCancel.UseVisualStyleBackColor = False
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.Panel6)
        Me.Panel3.Controls.Add(Me.Panel8)
        Me.Panel3.Controls.Add(Me.Panel9)
        Me.Panel3.Controls.Add(Me.PanelKyoten)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(8, 12)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(642, 474)
        Me.Panel3.TabIndex = 7
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.SystemColors.Control
        Me.Panel6.Controls.Add(Me.MSFlexGridNoneKyotenService)
        Me.Panel6.Controls.Add(Me.Panel7)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel6.Location = New System.Drawing.Point(375, 35)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(267, 439)
        Me.Panel6.TabIndex = 10
        '
        'MSFlexGridNoneKyotenService
        '
        Me.MSFlexGridNoneKyotenService.Location = New System.Drawing.Point(0, 24)
        Me.MSFlexGridNoneKyotenService.Name = "MSFlexGridNoneKyotenService"
        Me.MSFlexGridNoneKyotenService.OcxState = CType(resources.GetObject("MSFlexGridNoneKyotenService.OcxState"), System.Windows.Forms.AxHost.State)
        Me.MSFlexGridNoneKyotenService.Size = New System.Drawing.Size(267, 413)
        Me.MSFlexGridNoneKyotenService.FixedCols = 0
        Me.MSFlexGridNoneKyotenService.BackColorFixed = System.Drawing.Color.Navy
        Me.MSFlexGridNoneKyotenService.TabIndex = 1
        '
        'Panel7
        '
        Me.Panel7.Controls.Add(Me.Label1)
        Me.Panel7.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel7.Location = New System.Drawing.Point(0, 0)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(267, 22)
        Me.Panel7.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Honeydew
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(267, 22)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "サービス区分"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel8
        '
        Me.Panel8.Controls.Add(Me.ButtonAllRemove)
        Me.Panel8.Controls.Add(Me.ButtonAllIns)
        Me.Panel8.Controls.Add(Me.ButtonRemove)
        Me.Panel8.Controls.Add(Me.ButtonIns)
        Me.Panel8.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel8.Location = New System.Drawing.Point(318, 35)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(57, 439)
        Me.Panel8.TabIndex = 9
        '
        'ButtonAllRemove
        '
        Me.ButtonAllRemove.Location = New System.Drawing.Point(6, 202)
        Me.ButtonAllRemove.Name = "ButtonAllRemove"
        Me.ButtonAllRemove.Size = New System.Drawing.Size(43, 28)
        Me.ButtonAllRemove.TabIndex = 5
        Me.ButtonAllRemove.Text = "≫"
        Me.ButtonAllRemove.UseVisualStyleBackColor = True
        '
        'ButtonAllIns
        '
        Me.ButtonAllIns.Location = New System.Drawing.Point(6, 77)
        Me.ButtonAllIns.Name = "ButtonAllIns"
        Me.ButtonAllIns.Size = New System.Drawing.Size(43, 28)
        Me.ButtonAllIns.TabIndex = 4
        Me.ButtonAllIns.Text = "≪"
        Me.ButtonAllIns.UseVisualStyleBackColor = True
        '
        'ButtonRemove
        '
        Me.ButtonRemove.Location = New System.Drawing.Point(6, 155)
        Me.ButtonRemove.Name = "ButtonRemove"
        Me.ButtonRemove.Size = New System.Drawing.Size(43, 28)
        Me.ButtonRemove.TabIndex = 3
        Me.ButtonRemove.Text = "＞"
        Me.ButtonRemove.UseVisualStyleBackColor = True
        '
        'ButtonIns
        '
        Me.ButtonIns.Location = New System.Drawing.Point(6, 121)
        Me.ButtonIns.Name = "ButtonIns"
        Me.ButtonIns.Size = New System.Drawing.Size(43, 28)
        Me.ButtonIns.TabIndex = 2
        Me.ButtonIns.Text = "＜"
        Me.ButtonIns.UseVisualStyleBackColor = True
        '
        'Panel9
        '
        Me.Panel9.Controls.Add(Me.MSFlexGridKyotenService)
        Me.Panel9.Controls.Add(Me.Panel5)
        Me.Panel9.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel9.Location = New System.Drawing.Point(0, 35)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(318, 439)
        Me.Panel9.TabIndex = 8
        '
        'MSFlexGridKyotenService
        '
        Me.MSFlexGridKyotenService.Location = New System.Drawing.Point(0, 24)
        Me.MSFlexGridKyotenService.Name = "MSFlexGridKyotenService"
        Me.MSFlexGridKyotenService.OcxState = CType(resources.GetObject("MSFlexGridKyotenService.OcxState"), System.Windows.Forms.AxHost.State)
        Me.MSFlexGridKyotenService.Size = New System.Drawing.Size(318, 413)
        Me.MSFlexGridKyotenService.FixedCols = 0
        Me.MSFlexGridKyotenService.BackColorFixed = System.Drawing.Color.Navy
        Me.MSFlexGridKyotenService.TabIndex = 1
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.Label2)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel5.Location = New System.Drawing.Point(0, 0)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(318, 22)
        Me.Panel5.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.AliceBlue
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(0, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(318, 22)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "拠点に属するサービス区分"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PanelKyoten
        '
        Me.PanelKyoten.Controls.Add(Me.ComboBoxKyoten)
        Me.PanelKyoten.Controls.Add(Me.Label5)
        Me.PanelKyoten.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelKyoten.Location = New System.Drawing.Point(0, 0)
        Me.PanelKyoten.Name = "PanelKyoten"
        Me.PanelKyoten.Size = New System.Drawing.Size(642, 35)
        Me.PanelKyoten.TabIndex = 0
        '
        'ComboBoxKyoten
        '
        Me.ComboBoxKyoten.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxKyoten.FormattingEnabled = True
        Me.ComboBoxKyoten.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.ComboBoxKyoten.Location = New System.Drawing.Point(64, 6)
        Me.ComboBoxKyoten.Name = "ComboBoxKyoten"
        Me.ComboBoxKyoten.Size = New System.Drawing.Size(254, 21)
        Me.ComboBoxKyoten.TabIndex = 8
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(0, 6)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(64, 21)
        Me.Label5.TabIndex = 7
        Me.Label5.Text = "拠点名"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmMas_Kyoten
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(788, 545)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Name = "frmMas_Kyoten"
        Me.Padding = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "拠点区分の登録"
        Me.Panel1.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        CType(Me.MSFlexGridNoneKyotenService, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel7.ResumeLayout(False)
        Me.Panel8.ResumeLayout(False)
        Me.Panel9.ResumeLayout(False)
        CType(Me.MSFlexGridKyotenService, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel5.ResumeLayout(False)
        Me.PanelKyoten.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Public WithEvents comClose As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Public WithEvents comDelete As System.Windows.Forms.Button
    Public WithEvents comAddNew As System.Windows.Forms.Button
    Public WithEvents comEntery As System.Windows.Forms.Button
    Public WithEvents comCancel As System.Windows.Forms.Button
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents Panel8 As System.Windows.Forms.Panel
    Friend WithEvents Panel9 As System.Windows.Forms.Panel
    Friend WithEvents PanelKyoten As System.Windows.Forms.Panel
    Friend WithEvents ComboBoxKyoten As System.Windows.Forms.ComboBox
    Private WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents ButtonAllRemove As System.Windows.Forms.Button
    Friend WithEvents ButtonAllIns As System.Windows.Forms.Button
    Friend WithEvents ButtonRemove As System.Windows.Forms.Button
    Friend WithEvents ButtonIns As System.Windows.Forms.Button
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents MSFlexGridNoneKyotenService As AxMSFlexGridLib.AxMSFlexGrid
    Friend WithEvents MSFlexGridKyotenService As AxMSFlexGridLib.AxMSFlexGrid
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents ButtonKyotenEdit As System.Windows.Forms.Button
End Class
