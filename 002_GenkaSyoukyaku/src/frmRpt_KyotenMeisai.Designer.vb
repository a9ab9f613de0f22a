Partial Class frmRpt_KyotenMeisai
    Inherits System.Windows.Forms.Form
#Region "Windows フォーム デザイナで生成されたコード "

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRpt_KyotenMeisai))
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
        Me.Frame2 = New System.Windows.Forms.GroupBox
        Me.ComboBoxKyotenKubun = New System.Windows.Forms.ComboBox
        Me.Image1 = New System.Windows.Forms.PictureBox
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.LabelStatus = New System.Windows.Forms.Label
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.comPrint = New System.Windows.Forms.Button
        Me.comClose = New System.Windows.Forms.Button
        Me.CheckBoxSyoukanHojokin = New System.Windows.Forms.CheckBox
        Me.comSyoukanHojokin = New System.Windows.Forms.Button
        Me.CheckBoxNoneServiceKubun = New System.Windows.Forms.CheckBox
        Me.Frame3.SuspendLayout()
        Me.PanelDate_0.SuspendLayout()
        Me.PanelDate_1.SuspendLayout()
        Me.Frame2.SuspendLayout()
        CType(Me.Image1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Frame3
        '
        Me.Frame3.BackColor = System.Drawing.SystemColors.Control
        Me.Frame3.Controls.Add(Me.PanelDate_0)
        Me.Frame3.Controls.Add(Me.PanelDate_1)
        Me.Frame3.Controls.Add(Me.Label2)
        Me.Frame3.Controls.Add(Me.Label3)
        Me.Frame3.Controls.Add(Me.Label4)
        Me.Frame3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame3.Location = New System.Drawing.Point(79, 77)
        Me.Frame3.Name = "Frame3"
        Me.Frame3.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame3.Size = New System.Drawing.Size(421, 78)
        Me.Frame3.TabIndex = 28
        Me.Frame3.TabStop = False
        Me.Frame3.Text = "印刷期間"
        '
        'PanelDate_0
        '
        Me.PanelDate_0.BackColor = System.Drawing.SystemColors.Control
        Me.PanelDate_0.Controls.Add(Me._lblDay_0)
        Me.PanelDate_0.Controls.Add(Me._lblMonth_0)
        Me.PanelDate_0.Controls.Add(Me._lblYear_0)
        Me.PanelDate_0.Controls.Add(Me._lblLabelDay_0)
        Me.PanelDate_0.Controls.Add(Me._lblLabelYear_0)
        Me.PanelDate_0.Controls.Add(Me._lblLabelMonth_0)
        Me.PanelDate_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.PanelDate_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PanelDate_0.Location = New System.Drawing.Point(21, 42)
        Me.PanelDate_0.Name = "PanelDate_0"
        Me.PanelDate_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PanelDate_0.Size = New System.Drawing.Size(169, 29)
        Me.PanelDate_0.TabIndex = 12
        '
        '_lblDay_0
        '
        Me._lblDay_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblDay_0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblDay_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblDay_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblDay_0.Location = New System.Drawing.Point(119, 0)
        Me._lblDay_0.Name = "_lblDay_0"
        Me._lblDay_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblDay_0.Size = New System.Drawing.Size(29, 22)
        Me._lblDay_0.TabIndex = 14
        Me._lblDay_0.Text = "1"
        Me._lblDay_0.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        '_lblMonth_0
        '
        Me._lblMonth_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblMonth_0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblMonth_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblMonth_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblMonth_0.Location = New System.Drawing.Point(70, 0)
        Me._lblMonth_0.Name = "_lblMonth_0"
        Me._lblMonth_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblMonth_0.Size = New System.Drawing.Size(29, 22)
        Me._lblMonth_0.TabIndex = 15
        Me._lblMonth_0.Text = "Label1"
        Me._lblMonth_0.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        '_lblYear_0
        '
        Me._lblYear_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblYear_0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblYear_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblYear_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblYear_0.Location = New System.Drawing.Point(0, 0)
        Me._lblYear_0.Name = "_lblYear_0"
        Me._lblYear_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblYear_0.Size = New System.Drawing.Size(50, 22)
        Me._lblYear_0.TabIndex = 13
        Me._lblYear_0.Text = "Label1"
        Me._lblYear_0.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        '_lblLabelDay_0
        '
        Me._lblLabelDay_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblLabelDay_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblLabelDay_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblLabelDay_0.Location = New System.Drawing.Point(147, 7)
        Me._lblLabelDay_0.Name = "_lblLabelDay_0"
        Me._lblLabelDay_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblLabelDay_0.Size = New System.Drawing.Size(22, 22)
        Me._lblLabelDay_0.TabIndex = 18
        Me._lblLabelDay_0.Text = "日"
        Me._lblLabelDay_0.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        '_lblLabelYear_0
        '
        Me._lblLabelYear_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblLabelYear_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblLabelYear_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblLabelYear_0.Location = New System.Drawing.Point(49, 7)
        Me._lblLabelYear_0.Name = "_lblLabelYear_0"
        Me._lblLabelYear_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblLabelYear_0.Size = New System.Drawing.Size(22, 22)
        Me._lblLabelYear_0.TabIndex = 17
        Me._lblLabelYear_0.Text = "年"
        Me._lblLabelYear_0.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        '_lblLabelMonth_0
        '
        Me._lblLabelMonth_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblLabelMonth_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblLabelMonth_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblLabelMonth_0.Location = New System.Drawing.Point(98, 7)
        Me._lblLabelMonth_0.Name = "_lblLabelMonth_0"
        Me._lblLabelMonth_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblLabelMonth_0.Size = New System.Drawing.Size(22, 22)
        Me._lblLabelMonth_0.TabIndex = 16
        Me._lblLabelMonth_0.Text = "月"
        Me._lblLabelMonth_0.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'PanelDate_1
        '
        Me.PanelDate_1.BackColor = System.Drawing.SystemColors.Control
        Me.PanelDate_1.Controls.Add(Me._lblDay_1)
        Me.PanelDate_1.Controls.Add(Me._lblMonth_1)
        Me.PanelDate_1.Controls.Add(Me._lblYear_1)
        Me.PanelDate_1.Controls.Add(Me._lblLabelDay_1)
        Me.PanelDate_1.Controls.Add(Me._lblLabelMonth_1)
        Me.PanelDate_1.Controls.Add(Me._lblLabelYear_1)
        Me.PanelDate_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.PanelDate_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PanelDate_1.Location = New System.Drawing.Point(224, 42)
        Me.PanelDate_1.Name = "PanelDate_1"
        Me.PanelDate_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PanelDate_1.Size = New System.Drawing.Size(183, 29)
        Me.PanelDate_1.TabIndex = 5
        '
        '_lblDay_1
        '
        Me._lblDay_1.BackColor = System.Drawing.SystemColors.Control
        Me._lblDay_1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblDay_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblDay_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblDay_1.Location = New System.Drawing.Point(119, 0)
        Me._lblDay_1.Name = "_lblDay_1"
        Me._lblDay_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblDay_1.Size = New System.Drawing.Size(29, 22)
        Me._lblDay_1.TabIndex = 7
        Me._lblDay_1.Text = "31"
        Me._lblDay_1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        '_lblMonth_1
        '
        Me._lblMonth_1.BackColor = System.Drawing.SystemColors.Control
        Me._lblMonth_1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblMonth_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblMonth_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblMonth_1.Location = New System.Drawing.Point(70, 0)
        Me._lblMonth_1.Name = "_lblMonth_1"
        Me._lblMonth_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblMonth_1.Size = New System.Drawing.Size(29, 22)
        Me._lblMonth_1.TabIndex = 8
        Me._lblMonth_1.Text = "Label1"
        Me._lblMonth_1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        '_lblYear_1
        '
        Me._lblYear_1.BackColor = System.Drawing.SystemColors.Control
        Me._lblYear_1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblYear_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblYear_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblYear_1.Location = New System.Drawing.Point(0, 0)
        Me._lblYear_1.Name = "_lblYear_1"
        Me._lblYear_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblYear_1.Size = New System.Drawing.Size(50, 22)
        Me._lblYear_1.TabIndex = 6
        Me._lblYear_1.Text = "Label1"
        Me._lblYear_1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        '_lblLabelDay_1
        '
        Me._lblLabelDay_1.BackColor = System.Drawing.SystemColors.Control
        Me._lblLabelDay_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblLabelDay_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblLabelDay_1.Location = New System.Drawing.Point(147, 7)
        Me._lblLabelDay_1.Name = "_lblLabelDay_1"
        Me._lblLabelDay_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblLabelDay_1.Size = New System.Drawing.Size(22, 22)
        Me._lblLabelDay_1.TabIndex = 11
        Me._lblLabelDay_1.Text = "日"
        Me._lblLabelDay_1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        '_lblLabelMonth_1
        '
        Me._lblLabelMonth_1.BackColor = System.Drawing.SystemColors.Control
        Me._lblLabelMonth_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblLabelMonth_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblLabelMonth_1.Location = New System.Drawing.Point(98, 7)
        Me._lblLabelMonth_1.Name = "_lblLabelMonth_1"
        Me._lblLabelMonth_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblLabelMonth_1.Size = New System.Drawing.Size(22, 22)
        Me._lblLabelMonth_1.TabIndex = 10
        Me._lblLabelMonth_1.Text = "月"
        Me._lblLabelMonth_1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        '_lblLabelYear_1
        '
        Me._lblLabelYear_1.BackColor = System.Drawing.SystemColors.Control
        Me._lblLabelYear_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblLabelYear_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblLabelYear_1.Location = New System.Drawing.Point(49, 7)
        Me._lblLabelYear_1.Name = "_lblLabelYear_1"
        Me._lblLabelYear_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblLabelYear_1.Size = New System.Drawing.Size(22, 22)
        Me._lblLabelYear_1.TabIndex = 9
        Me._lblLabelYear_1.Text = "年"
        Me._lblLabelYear_1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(196, 49)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(22, 22)
        Me.Label2.TabIndex = 21
        Me.Label2.Text = "～"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(21, 21)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(78, 22)
        Me.Label3.TabIndex = 20
        Me.Label3.Text = "開始日付"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(224, 21)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(78, 22)
        Me.Label4.TabIndex = 19
        Me.Label4.Text = "完了日付"
        '
        'Frame2
        '
        Me.Frame2.BackColor = System.Drawing.SystemColors.Control
        Me.Frame2.Controls.Add(Me.ComboBoxKyotenKubun)
        Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame2.Location = New System.Drawing.Point(79, 7)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame2.Size = New System.Drawing.Size(421, 64)
        Me.Frame2.TabIndex = 26
        Me.Frame2.TabStop = False
        Me.Frame2.Text = "印刷拠点区分"
        '
        'ComboBoxKyotenKubun
        '
        Me.ComboBoxKyotenKubun.BackColor = System.Drawing.SystemColors.Window
        Me.ComboBoxKyotenKubun.Cursor = System.Windows.Forms.Cursors.Default
        Me.ComboBoxKyotenKubun.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxKyotenKubun.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComboBoxKyotenKubun.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ComboBoxKyotenKubun.Location = New System.Drawing.Point(21, 28)
        Me.ComboBoxKyotenKubun.Name = "ComboBoxKyotenKubun"
        Me.ComboBoxKyotenKubun.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboBoxKyotenKubun.Size = New System.Drawing.Size(330, 24)
        Me.ComboBoxKyotenKubun.TabIndex = 2
        '
        'Image1
        '
        Me.Image1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Image1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Image1.Image = CType(resources.GetObject("Image1.Image"), System.Drawing.Image)
        Me.Image1.Location = New System.Drawing.Point(9, 14)
        Me.Image1.Name = "Image1"
        Me.Image1.Size = New System.Drawing.Size(57, 57)
        Me.Image1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.Image1.TabIndex = 29
        Me.Image1.TabStop = False
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Panel1)
        Me.Panel2.Controls.Add(Me.comPrint)
        Me.Panel2.Controls.Add(Me.comClose)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 228)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(508, 68)
        Me.Panel2.TabIndex = 31
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.LabelStatus)
        Me.Panel1.Controls.Add(Me.ProgressBar1)
        Me.Panel1.Location = New System.Drawing.Point(12, 13)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(256, 42)
        Me.Panel1.TabIndex = 33
        '
        'LabelStatus
        '
        Me.LabelStatus.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelStatus.Location = New System.Drawing.Point(0, 0)
        Me.LabelStatus.Name = "LabelStatus"
        Me.LabelStatus.Size = New System.Drawing.Size(256, 22)
        Me.LabelStatus.TabIndex = 1
        Me.LabelStatus.Text = "Label1"
        Me.LabelStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ProgressBar1.Location = New System.Drawing.Point(0, 22)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(256, 20)
        Me.ProgressBar1.TabIndex = 0
        '
        'comPrint
        '
        Me.comPrint.BackColor = System.Drawing.SystemColors.Control
        Me.comPrint.Cursor = System.Windows.Forms.Cursors.Default
        Me.comPrint.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comPrint.Image = CType(resources.GetObject("comPrint.Image"), System.Drawing.Image)
        Me.comPrint.Location = New System.Drawing.Point(275, 13)
        Me.comPrint.Name = "comPrint"
        Me.comPrint.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comPrint.Size = New System.Drawing.Size(106, 43)
        Me.comPrint.TabIndex = 32
        Me.comPrint.Text = "印　刷"
        Me.comPrint.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.comPrint.UseVisualStyleBackColor = False
        '
        'comClose
        '
        Me.comClose.BackColor = System.Drawing.SystemColors.Control
        Me.comClose.Cursor = System.Windows.Forms.Cursors.Default
        Me.comClose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comClose.Image = CType(resources.GetObject("comClose.Image"), System.Drawing.Image)
        Me.comClose.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.comClose.Location = New System.Drawing.Point(394, 13)
        Me.comClose.Name = "comClose"
        Me.comClose.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comClose.Size = New System.Drawing.Size(106, 43)
        Me.comClose.TabIndex = 31
        Me.comClose.Text = "閉じる"
        Me.comClose.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.comClose.UseVisualStyleBackColor = False
        '
        'CheckBoxSyoukanHojokin
        '
        Me.CheckBoxSyoukanHojokin.AutoSize = True
        Me.CheckBoxSyoukanHojokin.Location = New System.Drawing.Point(12, 175)
        Me.CheckBoxSyoukanHojokin.Name = "CheckBoxSyoukanHojokin"
        Me.CheckBoxSyoukanHojokin.Size = New System.Drawing.Size(236, 17)
        Me.CheckBoxSyoukanHojokin.TabIndex = 32
        Me.CheckBoxSyoukanHojokin.Text = "将来入金予定の償還補助金を印刷"
        Me.CheckBoxSyoukanHojokin.UseVisualStyleBackColor = True
        '
        'comSyoukanHojokin
        '
        Me.comSyoukanHojokin.BackColor = System.Drawing.SystemColors.Control
        Me.comSyoukanHojokin.Cursor = System.Windows.Forms.Cursors.Default
        Me.comSyoukanHojokin.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comSyoukanHojokin.Location = New System.Drawing.Point(275, 161)
        Me.comSyoukanHojokin.Name = "comSyoukanHojokin"
        Me.comSyoukanHojokin.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comSyoukanHojokin.Size = New System.Drawing.Size(106, 43)
        Me.comSyoukanHojokin.TabIndex = 33
        Me.comSyoukanHojokin.Text = "入金予定"
        Me.comSyoukanHojokin.UseVisualStyleBackColor = False
        '
        'CheckBoxNoneServiceKubun
        '
        Me.CheckBoxNoneServiceKubun.AutoSize = True
        Me.CheckBoxNoneServiceKubun.Location = New System.Drawing.Point(12, 203)
        Me.CheckBoxNoneServiceKubun.Name = "CheckBoxNoneServiceKubun"
        Me.CheckBoxNoneServiceKubun.Size = New System.Drawing.Size(166, 17)
        Me.CheckBoxNoneServiceKubun.TabIndex = 34
        Me.CheckBoxNoneServiceKubun.Text = "サービス区分内訳なし"
        Me.CheckBoxNoneServiceKubun.UseVisualStyleBackColor = True
        '
        'frmRpt_KyotenMeisai
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(508, 296)
        Me.Controls.Add(Me.CheckBoxNoneServiceKubun)
        Me.Controls.Add(Me.comSyoukanHojokin)
        Me.Controls.Add(Me.CheckBoxSyoukanHojokin)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Frame3)
        Me.Controls.Add(Me.Frame2)
        Me.Controls.Add(Me.Image1)
        Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Name = "frmRpt_KyotenMeisai"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "基本財産及びその他の固定資産明細書"
        Me.Frame3.ResumeLayout(False)
        Me.PanelDate_0.ResumeLayout(False)
        Me.PanelDate_1.ResumeLayout(False)
        Me.Frame2.ResumeLayout(False)
        CType(Me.Image1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents Panel2 As System.Windows.Forms.Panel
    Private WithEvents Panel1 As System.Windows.Forms.Panel
    Private WithEvents LabelStatus As System.Windows.Forms.Label
    Private WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
#End Region 
End Class
