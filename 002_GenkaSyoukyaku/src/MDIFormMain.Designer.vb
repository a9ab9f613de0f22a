<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class MDIFormMain
    Inherits System.Windows.Forms.Form
#Region "Windows フォーム デザイナで生成されたコード "
    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        'この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()
    End Sub
    'Form は、コンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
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
    Public WithEvents StatusBar1_Panel1 As System.Windows.Forms.ToolStripStatusLabel
    Public WithEvents StatusBar1_Panel2 As System.Windows.Forms.ToolStripStatusLabel
    Public WithEvents StatusBar1 As System.Windows.Forms.StatusStrip
    Public WithEvents PanelTop As System.Windows.Forms.Panel
    Public WithEvents comMenu As Microsoft.VisualBasic.Compatibility.VB6.ButtonArray
    Public WithEvents PanelBottuns As System.Windows.Forms.Panel
    Public WithEvents _comMenu_5 As System.Windows.Forms.Button
    Public WithEvents _comMenu_4 As System.Windows.Forms.Button
    Public WithEvents _comMenu_3 As System.Windows.Forms.Button
    Public WithEvents _comMenu_2 As System.Windows.Forms.Button
    Public WithEvents comClose As System.Windows.Forms.Button
    Public WithEvents _comMenu_1 As System.Windows.Forms.Button
    Public WithEvents _comMenu_0 As System.Windows.Forms.Button
    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MDIFormMain))
        Me.StatusBar1 = New System.Windows.Forms.StatusStrip()
        Me.StatusBar1_Panel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.StatusBar1_Panel2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.PanelTop = New System.Windows.Forms.Panel()
        Me.PanelTitle = New System.Windows.Forms.Panel()
        Me.lblVersion = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.PanelShisetuName = New System.Windows.Forms.Panel()
        Me.LabelShisetuName = New System.Windows.Forms.Label()
        Me.comMenu = New Microsoft.VisualBasic.Compatibility.VB6.ButtonArray(Me.components)
        Me._comMenu_5 = New System.Windows.Forms.Button()
        Me._comMenu_4 = New System.Windows.Forms.Button()
        Me._comMenu_3 = New System.Windows.Forms.Button()
        Me._comMenu_2 = New System.Windows.Forms.Button()
        Me._comMenu_1 = New System.Windows.Forms.Button()
        Me._comMenu_0 = New System.Windows.Forms.Button()
        Me.PanelBottuns = New System.Windows.Forms.Panel()
        Me.comClose = New System.Windows.Forms.Button()
        Me.StatusBar1.SuspendLayout()
        Me.PanelTop.SuspendLayout()
        Me.PanelTitle.SuspendLayout()
        Me.PanelShisetuName.SuspendLayout()
        CType(Me.comMenu, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelBottuns.SuspendLayout()
        Me.SuspendLayout()
        '
        'StatusBar1
        '
        Me.StatusBar1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StatusBar1_Panel1, Me.StatusBar1_Panel2})
        Me.StatusBar1.Location = New System.Drawing.Point(0, 529)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Size = New System.Drawing.Size(758, 22)
        Me.StatusBar1.TabIndex = 9
        '
        'StatusBar1_Panel1
        '
        Me.StatusBar1_Panel1.AutoSize = False
        Me.StatusBar1_Panel1.BackColor = System.Drawing.SystemColors.Control
        Me.StatusBar1_Panel1.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.StatusBar1_Panel1.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me.StatusBar1_Panel1.Margin = New System.Windows.Forms.Padding(0)
        Me.StatusBar1_Panel1.Name = "StatusBar1_Panel1"
        Me.StatusBar1_Panel1.Size = New System.Drawing.Size(96, 22)
        Me.StatusBar1_Panel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'StatusBar1_Panel2
        '
        Me.StatusBar1_Panel2.AutoSize = False
        Me.StatusBar1_Panel2.BackColor = System.Drawing.SystemColors.Control
        Me.StatusBar1_Panel2.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.StatusBar1_Panel2.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me.StatusBar1_Panel2.Margin = New System.Windows.Forms.Padding(0)
        Me.StatusBar1_Panel2.Name = "StatusBar1_Panel2"
        Me.StatusBar1_Panel2.Size = New System.Drawing.Size(96, 22)
        Me.StatusBar1_Panel2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PanelTop
        '
        Me.PanelTop.BackColor = System.Drawing.Color.White
        Me.PanelTop.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelTop.Controls.Add(Me.PanelTitle)
        Me.PanelTop.Controls.Add(Me.PanelShisetuName)
        Me.PanelTop.Cursor = System.Windows.Forms.Cursors.Default
        Me.PanelTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelTop.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PanelTop.Location = New System.Drawing.Point(0, 0)
        Me.PanelTop.Name = "PanelTop"
        Me.PanelTop.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PanelTop.Size = New System.Drawing.Size(758, 50)
        Me.PanelTop.TabIndex = 7
        Me.PanelTop.TabStop = True
        '
        'PanelTitle
        '
        Me.PanelTitle.Controls.Add(Me.lblVersion)
        Me.PanelTitle.Controls.Add(Me.lblTitle)
        Me.PanelTitle.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelTitle.Location = New System.Drawing.Point(0, 0)
        Me.PanelTitle.Name = "PanelTitle"
        Me.PanelTitle.Size = New System.Drawing.Size(754, 26)
        Me.PanelTitle.TabIndex = 12
        '
        'lblVersion
        '
        Me.lblVersion.BackColor = System.Drawing.Color.Transparent
        Me.lblVersion.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblVersion.ForeColor = System.Drawing.Color.Blue
        Me.lblVersion.Location = New System.Drawing.Point(624, 10)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblVersion.Size = New System.Drawing.Size(127, 15)
        Me.lblVersion.TabIndex = 13
        Me.lblVersion.Text = "lblVersion"
        Me.lblVersion.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.Transparent
        Me.lblTitle.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTitle.Font = New System.Drawing.Font("ＭＳ ゴシック", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.Blue
        Me.lblTitle.Location = New System.Drawing.Point(86, -2)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTitle.Size = New System.Drawing.Size(554, 22)
        Me.lblTitle.TabIndex = 12
        Me.lblTitle.Text = "減価償却管理システム"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PanelShisetuName
        '
        Me.PanelShisetuName.Controls.Add(Me.LabelShisetuName)
        Me.PanelShisetuName.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelShisetuName.Location = New System.Drawing.Point(0, 26)
        Me.PanelShisetuName.Name = "PanelShisetuName"
        Me.PanelShisetuName.Padding = New System.Windows.Forms.Padding(8, 0, 0, 0)
        Me.PanelShisetuName.Size = New System.Drawing.Size(754, 20)
        Me.PanelShisetuName.TabIndex = 14
        '
        'LabelShisetuName
        '
        Me.LabelShisetuName.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelShisetuName.ForeColor = System.Drawing.Color.Blue
        Me.LabelShisetuName.Location = New System.Drawing.Point(8, 0)
        Me.LabelShisetuName.Name = "LabelShisetuName"
        Me.LabelShisetuName.Size = New System.Drawing.Size(746, 20)
        Me.LabelShisetuName.TabIndex = 0
        Me.LabelShisetuName.Text = "施設名"
        Me.LabelShisetuName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        '_comMenu_5
        '
        Me._comMenu_5.BackColor = System.Drawing.SystemColors.Control
        Me._comMenu_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._comMenu_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me._comMenu_5.Image = CType(resources.GetObject("_comMenu_5.Image"), System.Drawing.Image)
        Me._comMenu_5.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.comMenu.SetIndex(Me._comMenu_5, CType(5, Short))
        Me._comMenu_5.Location = New System.Drawing.Point(14, 294)
        Me._comMenu_5.Name = "_comMenu_5"
        Me._comMenu_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._comMenu_5.Size = New System.Drawing.Size(134, 50)
        Me._comMenu_5.TabIndex = 10
        Me._comMenu_5.Tag = ""
        Me._comMenu_5.Text = "保　　守"
        Me._comMenu_5.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me._comMenu_5.UseVisualStyleBackColor = False
        '
        '_comMenu_4
        '
        Me._comMenu_4.BackColor = System.Drawing.SystemColors.Control
        Me._comMenu_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._comMenu_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me._comMenu_4.Image = CType(resources.GetObject("_comMenu_4.Image"), System.Drawing.Image)
        Me._comMenu_4.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.comMenu.SetIndex(Me._comMenu_4, CType(4, Short))
        Me._comMenu_4.Location = New System.Drawing.Point(14, 238)
        Me._comMenu_4.Name = "_comMenu_4"
        Me._comMenu_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._comMenu_4.Size = New System.Drawing.Size(134, 50)
        Me._comMenu_4.TabIndex = 4
        Me._comMenu_4.Tag = ""
        Me._comMenu_4.Text = "基本マスター登録"
        Me._comMenu_4.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me._comMenu_4.UseVisualStyleBackColor = False
        '
        '_comMenu_3
        '
        Me._comMenu_3.BackColor = System.Drawing.SystemColors.Control
        Me._comMenu_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._comMenu_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me._comMenu_3.Image = CType(resources.GetObject("_comMenu_3.Image"), System.Drawing.Image)
        Me._comMenu_3.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.comMenu.SetIndex(Me._comMenu_3, CType(3, Short))
        Me._comMenu_3.Location = New System.Drawing.Point(14, 182)
        Me._comMenu_3.Name = "_comMenu_3"
        Me._comMenu_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._comMenu_3.Size = New System.Drawing.Size(134, 50)
        Me._comMenu_3.TabIndex = 3
        Me._comMenu_3.Tag = ""
        Me._comMenu_3.Text = "更新処理"
        Me._comMenu_3.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me._comMenu_3.UseVisualStyleBackColor = False
        '
        '_comMenu_2
        '
        Me._comMenu_2.BackColor = System.Drawing.SystemColors.Control
        Me._comMenu_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._comMenu_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._comMenu_2.Image = CType(resources.GetObject("_comMenu_2.Image"), System.Drawing.Image)
        Me._comMenu_2.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.comMenu.SetIndex(Me._comMenu_2, CType(2, Short))
        Me._comMenu_2.Location = New System.Drawing.Point(14, 126)
        Me._comMenu_2.Name = "_comMenu_2"
        Me._comMenu_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._comMenu_2.Size = New System.Drawing.Size(134, 50)
        Me._comMenu_2.TabIndex = 2
        Me._comMenu_2.Tag = ""
        Me._comMenu_2.Text = "伝票作成"
        Me._comMenu_2.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me._comMenu_2.UseVisualStyleBackColor = False
        '
        '_comMenu_1
        '
        Me._comMenu_1.BackColor = System.Drawing.SystemColors.Control
        Me._comMenu_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._comMenu_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._comMenu_1.Image = CType(resources.GetObject("_comMenu_1.Image"), System.Drawing.Image)
        Me._comMenu_1.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.comMenu.SetIndex(Me._comMenu_1, CType(1, Short))
        Me._comMenu_1.Location = New System.Drawing.Point(14, 70)
        Me._comMenu_1.Name = "_comMenu_1"
        Me._comMenu_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._comMenu_1.Size = New System.Drawing.Size(134, 50)
        Me._comMenu_1.TabIndex = 1
        Me._comMenu_1.Tag = ""
        Me._comMenu_1.Text = "帳票出力"
        Me._comMenu_1.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me._comMenu_1.UseVisualStyleBackColor = False
        '
        '_comMenu_0
        '
        Me._comMenu_0.BackColor = System.Drawing.SystemColors.Control
        Me._comMenu_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._comMenu_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._comMenu_0.Image = CType(resources.GetObject("_comMenu_0.Image"), System.Drawing.Image)
        Me._comMenu_0.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.comMenu.SetIndex(Me._comMenu_0, CType(0, Short))
        Me._comMenu_0.Location = New System.Drawing.Point(14, 14)
        Me._comMenu_0.Name = "_comMenu_0"
        Me._comMenu_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._comMenu_0.Size = New System.Drawing.Size(134, 50)
        Me._comMenu_0.TabIndex = 0
        Me._comMenu_0.Tag = ""
        Me._comMenu_0.Text = "資産登録"
        Me._comMenu_0.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me._comMenu_0.UseVisualStyleBackColor = False
        '
        'PanelBottuns
        '
        Me.PanelBottuns.BackColor = System.Drawing.SystemColors.Control
        Me.PanelBottuns.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelBottuns.Controls.Add(Me._comMenu_5)
        Me.PanelBottuns.Controls.Add(Me._comMenu_4)
        Me.PanelBottuns.Controls.Add(Me._comMenu_3)
        Me.PanelBottuns.Controls.Add(Me._comMenu_2)
        Me.PanelBottuns.Controls.Add(Me.comClose)
        Me.PanelBottuns.Controls.Add(Me._comMenu_1)
        Me.PanelBottuns.Controls.Add(Me._comMenu_0)
        Me.PanelBottuns.Cursor = System.Windows.Forms.Cursors.Default
        Me.PanelBottuns.Dock = System.Windows.Forms.DockStyle.Left
        Me.PanelBottuns.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PanelBottuns.Location = New System.Drawing.Point(0, 50)
        Me.PanelBottuns.Name = "PanelBottuns"
        Me.PanelBottuns.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PanelBottuns.Size = New System.Drawing.Size(166, 479)
        Me.PanelBottuns.TabIndex = 11
        Me.PanelBottuns.TabStop = True
        '
        'comClose
        '
        Me.comClose.BackColor = System.Drawing.SystemColors.Control
        Me.comClose.Cursor = System.Windows.Forms.Cursors.Default
        Me.comClose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comClose.Image = CType(resources.GetObject("comClose.Image"), System.Drawing.Image)
        Me.comClose.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.comClose.Location = New System.Drawing.Point(14, 409)
        Me.comClose.Name = "comClose"
        Me.comClose.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comClose.Size = New System.Drawing.Size(134, 50)
        Me.comClose.TabIndex = 5
        Me.comClose.Text = "終　了"
        Me.comClose.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.comClose.UseVisualStyleBackColor = False
        '
        'MDIFormMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.AppWorkspace
        Me.ClientSize = New System.Drawing.Size(758, 551)
        Me.Controls.Add(Me.PanelBottuns)
        Me.Controls.Add(Me.StatusBar1)
        Me.Controls.Add(Me.PanelTop)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.Location = New System.Drawing.Point(4, 23)
        Me.Name = "MDIFormMain"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "減価償却"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.StatusBar1.ResumeLayout(False)
        Me.StatusBar1.PerformLayout()
        Me.PanelTop.ResumeLayout(False)
        Me.PanelTitle.ResumeLayout(False)
        Me.PanelShisetuName.ResumeLayout(False)
        CType(Me.comMenu, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelBottuns.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PanelTitle As System.Windows.Forms.Panel
    Public WithEvents lblVersion As System.Windows.Forms.Label
    Public WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents PanelShisetuName As System.Windows.Forms.Panel
    Friend WithEvents LabelShisetuName As System.Windows.Forms.Label
#End Region
End Class
