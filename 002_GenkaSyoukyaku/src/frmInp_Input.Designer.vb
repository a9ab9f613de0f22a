Partial Class frmInp_Input
	Inherits System.Windows.Forms.Form
#Region "Windows フォーム デザイナで生成されたコード "

	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmInp_Input))
        Me.ShapeContainer2 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer
        Me.Line4 = New Microsoft.VisualBasic.PowerPacks.LineShape
        Me.Line3 = New Microsoft.VisualBasic.PowerPacks.LineShape
        Me.ShapeContainer1 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer
        Me.Line2 = New Microsoft.VisualBasic.PowerPacks.LineShape
        Me.Line1 = New Microsoft.VisualBasic.PowerPacks.LineShape
        Me.Frame3 = New System.Windows.Forms.GroupBox
        Me.CheckBoxZanzon = New System.Windows.Forms.CheckBox
        Me.lblMethod = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.chk5Kintou = New System.Windows.Forms.CheckBox
        Me.cmbRestRate = New System.Windows.Forms.ComboBox
        Me._optWay_1 = New System.Windows.Forms.RadioButton
        Me._optWay_0 = New System.Windows.Forms.RadioButton
        Me.ViewInputSupport = New System.Windows.Forms.Button
        Me.txtLife = New System.Windows.Forms.TextBox
        Me.cmbMethod = New System.Windows.Forms.ComboBox
        Me.lblRate = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Frame4 = New System.Windows.Forms.GroupBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.txtKyouyouDay = New System.Windows.Forms.TextBox
        Me.txtKyouyouMonth = New System.Windows.Forms.TextBox
        Me.txtKyouyouYear = New System.Windows.Forms.TextBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.lblInputMsg_1 = New System.Windows.Forms.Label
        Me.Label28 = New System.Windows.Forms.Label
        Me.LabelJobaiDate = New System.Windows.Forms.Label
        Me.LabelSyoukyakuStatus = New System.Windows.Forms.Label
        Me.txtMemo = New System.Windows.Forms.TextBox
        Me.cmbKamokuCode = New System.Windows.Forms.ComboBox
        Me.Frame1 = New System.Windows.Forms.Panel
        Me.txtDay = New System.Windows.Forms.TextBox
        Me.txtMonth = New System.Windows.Forms.TextBox
        Me.txtYear = New System.Windows.Forms.TextBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.lblInputMsg = New System.Windows.Forms.Label
        Me.txtName = New System.Windows.Forms.TextBox
        Me.cmbType = New System.Windows.Forms.ComboBox
        Me.txtKamokuCode = New System.Windows.Forms.TextBox
        Me.cmbKeirikubun = New System.Windows.Forms.ComboBox
        Me.txtNumber = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.lblShisanType = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.Frame2 = New System.Windows.Forms.GroupBox
        Me.CheckBoxKyumin = New System.Windows.Forms.CheckBox
        Me.Label25 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.TextBoxHojoSyoukyakuMonth = New System.Windows.Forms.Label
        Me.TextBoxSyoukyakuMonth = New System.Windows.Forms.Label
        Me.TextBoxHojoSyoukyakuYear = New System.Windows.Forms.Label
        Me.TextBoxSyoukyakuYear = New System.Windows.Forms.Label
        Me.txtHojyoKisyuZan = New System.Windows.Forms.TextBox
        Me.txtSupport = New System.Windows.Forms.TextBox
        Me.cmbUnit = New System.Windows.Forms.ComboBox
        Me.txtGetPrice = New System.Windows.Forms.TextBox
        Me.chkManualSet = New System.Windows.Forms.CheckBox
        Me.txtHojyoSyoukyaku = New System.Windows.Forms.TextBox
        Me.txtSyoukyaku = New System.Windows.Forms.TextBox
        Me.txtKisyuZan = New System.Windows.Forms.TextBox
        Me.txtPrice = New System.Windows.Forms.TextBox
        Me.txtQty = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.lblHojyoKisyuZan = New System.Windows.Forms.Label
        Me.LabelToukiSyoukyakuHojokin = New System.Windows.Forms.Label
        Me.LabelToukiSyoukyaku = New System.Windows.Forms.Label
        Me.lblKisyuZan = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.lblMode = New System.Windows.Forms.Label
        Me.PanelBottom = New System.Windows.Forms.Panel
        Me.comClose = New System.Windows.Forms.Button
        Me.comDelete = New System.Windows.Forms.Button
        Me.comEntery = New System.Windows.Forms.Button
        Me.comCancel = New System.Windows.Forms.Button
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.TreeView1 = New System.Windows.Forms.TreeView
        Me.Label1 = New System.Windows.Forms.Label
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.StatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel
        Me.Frame3.SuspendLayout()
        Me.Frame4.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Frame1.SuspendLayout()
        Me.Frame2.SuspendLayout()
        Me.PanelBottom.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ShapeContainer2
        '
        Me.ShapeContainer2.Location = New System.Drawing.Point(0, 13)
        Me.ShapeContainer2.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer2.Name = "ShapeContainer2"
        Me.ShapeContainer2.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.Line4, Me.Line3})
        Me.ShapeContainer2.Size = New System.Drawing.Size(426, 170)
        Me.ShapeContainer2.TabIndex = 64
        Me.ShapeContainer2.TabStop = False
        '
        'Line4
        '
        Me.Line4.BorderColor = System.Drawing.SystemColors.Window
        Me.Line4.Name = "Line4"
        Me.Line4.X1 = 10
        Me.Line4.X2 = 411
        Me.Line4.Y1 = 81
        Me.Line4.Y2 = 81
        '
        'Line3
        '
        Me.Line3.BorderColor = System.Drawing.SystemColors.InactiveCaption
        Me.Line3.Name = "Line3"
        Me.Line3.X1 = 411
        Me.Line3.X2 = 10
        Me.Line3.Y1 = 80
        Me.Line3.Y2 = 80
        '
        'ShapeContainer1
        '
        Me.ShapeContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ShapeContainer1.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer1.Name = "ShapeContainer1"
        Me.ShapeContainer1.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.Line2, Me.Line1})
        Me.ShapeContainer1.Size = New System.Drawing.Size(787, 635)
        Me.ShapeContainer1.TabIndex = 37
        Me.ShapeContainer1.TabStop = False
        '
        'Line2
        '
        Me.Line2.BorderColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.Line2.Name = "Line2"
        Me.Line2.X1 = 8
        Me.Line2.X2 = 432
        Me.Line2.Y1 = 30
        Me.Line2.Y2 = 30
        '
        'Line1
        '
        Me.Line1.BorderColor = System.Drawing.SystemColors.Highlight
        Me.Line1.Name = "Line1"
        Me.Line1.X1 = 8
        Me.Line1.X2 = 432
        Me.Line1.Y1 = 31
        Me.Line1.Y2 = 31
        '
        'Frame3
        '
        Me.Frame3.BackColor = System.Drawing.SystemColors.Control
        Me.Frame3.Controls.Add(Me.CheckBoxZanzon)
        Me.Frame3.Controls.Add(Me.lblMethod)
        Me.Frame3.Controls.Add(Me.Label2)
        Me.Frame3.Controls.Add(Me.chk5Kintou)
        Me.Frame3.Controls.Add(Me.cmbRestRate)
        Me.Frame3.Controls.Add(Me._optWay_1)
        Me.Frame3.Controls.Add(Me._optWay_0)
        Me.Frame3.Controls.Add(Me.ViewInputSupport)
        Me.Frame3.Controls.Add(Me.txtLife)
        Me.Frame3.Controls.Add(Me.cmbMethod)
        Me.Frame3.Controls.Add(Me.lblRate)
        Me.Frame3.Controls.Add(Me.Label8)
        Me.Frame3.Controls.Add(Me.Label7)
        Me.Frame3.Controls.Add(Me.Label6)
        Me.Frame3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame3.Location = New System.Drawing.Point(453, 308)
        Me.Frame3.Name = "Frame3"
        Me.Frame3.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame3.Size = New System.Drawing.Size(323, 241)
        Me.Frame3.TabIndex = 2
        Me.Frame3.TabStop = False
        Me.Frame3.Text = "計算方法"
        '
        'CheckBoxZanzon
        '
        Me.CheckBoxZanzon.BackColor = System.Drawing.SystemColors.Control
        Me.CheckBoxZanzon.Cursor = System.Windows.Forms.Cursors.Default
        Me.CheckBoxZanzon.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CheckBoxZanzon.Location = New System.Drawing.Point(24, 208)
        Me.CheckBoxZanzon.Name = "CheckBoxZanzon"
        Me.CheckBoxZanzon.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CheckBoxZanzon.Size = New System.Drawing.Size(281, 20)
        Me.CheckBoxZanzon.TabIndex = 6
        Me.CheckBoxZanzon.Text = "残存割合到達後１円まで償却"
        Me.CheckBoxZanzon.UseVisualStyleBackColor = False
        '
        'lblMethod
        '
        Me.lblMethod.BackColor = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblMethod.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMethod.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMethod.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMethod.Location = New System.Drawing.Point(24, 22)
        Me.lblMethod.Name = "lblMethod"
        Me.lblMethod.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMethod.Size = New System.Drawing.Size(84, 21)
        Me.lblMethod.TabIndex = 68
        Me.lblMethod.Text = "償却方法"
        Me.lblMethod.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(157, 102)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(21, 13)
        Me.Label2.TabIndex = 67
        Me.Label2.Text = "年"
        '
        'chk5Kintou
        '
        Me.chk5Kintou.BackColor = System.Drawing.SystemColors.Control
        Me.chk5Kintou.Cursor = System.Windows.Forms.Cursors.Default
        Me.chk5Kintou.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chk5Kintou.Location = New System.Drawing.Point(24, 182)
        Me.chk5Kintou.Name = "chk5Kintou"
        Me.chk5Kintou.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chk5Kintou.Size = New System.Drawing.Size(281, 20)
        Me.chk5Kintou.TabIndex = 5
        Me.chk5Kintou.Text = "５年均等償却を行う（平成19年度改定）"
        Me.chk5Kintou.UseVisualStyleBackColor = False
        '
        'cmbRestRate
        '
        Me.cmbRestRate.BackColor = System.Drawing.SystemColors.Window
        Me.cmbRestRate.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbRestRate.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbRestRate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRestRate.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbRestRate.Location = New System.Drawing.Point(108, 155)
        Me.cmbRestRate.Name = "cmbRestRate"
        Me.cmbRestRate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbRestRate.Size = New System.Drawing.Size(96, 21)
        Me.cmbRestRate.TabIndex = 4
        '
        '_optWay_1
        '
        Me._optWay_1.BackColor = System.Drawing.SystemColors.Control
        Me._optWay_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._optWay_1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._optWay_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._optWay_1.Location = New System.Drawing.Point(43, 50)
        Me._optWay_1.Name = "_optWay_1"
        Me._optWay_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optWay_1.Size = New System.Drawing.Size(190, 18)
        Me._optWay_1.TabIndex = 1
        Me._optWay_1.TabStop = True
        Me._optWay_1.Text = "耐用年数を使用して計算"
        Me._optWay_1.UseVisualStyleBackColor = False
        '
        '_optWay_0
        '
        Me._optWay_0.BackColor = System.Drawing.SystemColors.Control
        Me._optWay_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._optWay_0.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._optWay_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._optWay_0.Location = New System.Drawing.Point(43, 74)
        Me._optWay_0.Name = "_optWay_0"
        Me._optWay_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optWay_0.Size = New System.Drawing.Size(190, 19)
        Me._optWay_0.TabIndex = 2
        Me._optWay_0.TabStop = True
        Me._optWay_0.Text = "償 却 率を使用して計算"
        Me._optWay_0.UseVisualStyleBackColor = False
        '
        'ViewInputSupport
        '
        Me.ViewInputSupport.BackColor = System.Drawing.SystemColors.Control
        Me.ViewInputSupport.Cursor = System.Windows.Forms.Cursors.Default
        Me.ViewInputSupport.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ViewInputSupport.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ViewInputSupport.Location = New System.Drawing.Point(174, 122)
        Me.ViewInputSupport.Name = "ViewInputSupport"
        Me.ViewInputSupport.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ViewInputSupport.Size = New System.Drawing.Size(137, 29)
        Me.ViewInputSupport.TabIndex = 42
        Me.ViewInputSupport.TabStop = False
        Me.ViewInputSupport.Text = "耐用年数・償却率表"
        Me.ViewInputSupport.UseVisualStyleBackColor = True
        Me.ViewInputSupport.Visible = False
        '
        'txtLife
        '
        Me.txtLife.AcceptsReturn = True
        Me.txtLife.BackColor = System.Drawing.SystemColors.Window
        Me.txtLife.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLife.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLife.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtLife.Location = New System.Drawing.Point(108, 99)
        Me.txtLife.MaxLength = 3
        Me.txtLife.Name = "txtLife"
        Me.txtLife.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLife.Size = New System.Drawing.Size(43, 20)
        Me.txtLife.TabIndex = 3
        Me.txtLife.Text = "123"
        Me.txtLife.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cmbMethod
        '
        Me.cmbMethod.BackColor = System.Drawing.SystemColors.Window
        Me.cmbMethod.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbMethod.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbMethod.Location = New System.Drawing.Point(108, 22)
        Me.cmbMethod.Name = "cmbMethod"
        Me.cmbMethod.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbMethod.Size = New System.Drawing.Size(124, 21)
        Me.cmbMethod.TabIndex = 0
        '
        'lblRate
        '
        Me.lblRate.BackColor = System.Drawing.SystemColors.Control
        Me.lblRate.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblRate.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRate.Location = New System.Drawing.Point(108, 127)
        Me.lblRate.Name = "lblRate"
        Me.lblRate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRate.Size = New System.Drawing.Size(53, 20)
        Me.lblRate.TabIndex = 39
        Me.lblRate.Text = "1.234"
        Me.lblRate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label8.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(24, 127)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(85, 20)
        Me.Label8.TabIndex = 41
        Me.Label8.Text = "償 却 率"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(24, 99)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(85, 20)
        Me.Label7.TabIndex = 40
        Me.Label7.Text = "耐用年数"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(24, 155)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(85, 21)
        Me.Label6.TabIndex = 38
        Me.Label6.Text = "残存割合"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Frame4
        '
        Me.Frame4.BackColor = System.Drawing.SystemColors.Control
        Me.Frame4.Controls.Add(Me.Panel1)
        Me.Frame4.Controls.Add(Me.Label28)
        Me.Frame4.Controls.Add(Me.LabelJobaiDate)
        Me.Frame4.Controls.Add(Me.LabelSyoukyakuStatus)
        Me.Frame4.Controls.Add(Me.txtMemo)
        Me.Frame4.Controls.Add(Me.cmbKamokuCode)
        Me.Frame4.Controls.Add(Me.Frame1)
        Me.Frame4.Controls.Add(Me.txtName)
        Me.Frame4.Controls.Add(Me.cmbType)
        Me.Frame4.Controls.Add(Me.txtKamokuCode)
        Me.Frame4.Controls.Add(Me.cmbKeirikubun)
        Me.Frame4.Controls.Add(Me.txtNumber)
        Me.Frame4.Controls.Add(Me.Label4)
        Me.Frame4.Controls.Add(Me.Label3)
        Me.Frame4.Controls.Add(Me.Label12)
        Me.Frame4.Controls.Add(Me.lblShisanType)
        Me.Frame4.Controls.Add(Me.Label19)
        Me.Frame4.Controls.Add(Me.Label13)
        Me.Frame4.Controls.Add(Me.Label14)
        Me.Frame4.Controls.Add(Me.Label9)
        Me.Frame4.Controls.Add(Me.Label24)
        Me.Frame4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame4.Location = New System.Drawing.Point(7, 35)
        Me.Frame4.Name = "Frame4"
        Me.Frame4.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame4.Size = New System.Drawing.Size(426, 329)
        Me.Frame4.TabIndex = 0
        Me.Frame4.TabStop = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Panel1.Controls.Add(Me.txtKyouyouDay)
        Me.Panel1.Controls.Add(Me.txtKyouyouMonth)
        Me.Panel1.Controls.Add(Me.txtKyouyouYear)
        Me.Panel1.Controls.Add(Me.Label20)
        Me.Panel1.Controls.Add(Me.Label21)
        Me.Panel1.Controls.Add(Me.Label26)
        Me.Panel1.Controls.Add(Me.lblInputMsg_1)
        Me.Panel1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Panel1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Panel1.Location = New System.Drawing.Point(105, 269)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Panel1.Size = New System.Drawing.Size(318, 22)
        Me.Panel1.TabIndex = 9
        Me.Panel1.TabStop = True
        '
        'txtKyouyouDay
        '
        Me.txtKyouyouDay.AcceptsReturn = True
        Me.txtKyouyouDay.BackColor = System.Drawing.SystemColors.Window
        Me.txtKyouyouDay.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtKyouyouDay.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtKyouyouDay.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtKyouyouDay.Location = New System.Drawing.Point(119, 2)
        Me.txtKyouyouDay.MaxLength = 2
        Me.txtKyouyouDay.Name = "txtKyouyouDay"
        Me.txtKyouyouDay.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtKyouyouDay.Size = New System.Drawing.Size(28, 20)
        Me.txtKyouyouDay.TabIndex = 2
        Me.txtKyouyouDay.Text = "Text4"
        Me.txtKyouyouDay.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtKyouyouMonth
        '
        Me.txtKyouyouMonth.AcceptsReturn = True
        Me.txtKyouyouMonth.BackColor = System.Drawing.SystemColors.Window
        Me.txtKyouyouMonth.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtKyouyouMonth.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtKyouyouMonth.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtKyouyouMonth.Location = New System.Drawing.Point(70, 2)
        Me.txtKyouyouMonth.MaxLength = 2
        Me.txtKyouyouMonth.Name = "txtKyouyouMonth"
        Me.txtKyouyouMonth.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtKyouyouMonth.Size = New System.Drawing.Size(28, 20)
        Me.txtKyouyouMonth.TabIndex = 1
        Me.txtKyouyouMonth.Text = "Text3"
        Me.txtKyouyouMonth.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtKyouyouYear
        '
        Me.txtKyouyouYear.AcceptsReturn = True
        Me.txtKyouyouYear.BackColor = System.Drawing.SystemColors.Window
        Me.txtKyouyouYear.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtKyouyouYear.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtKyouyouYear.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtKyouyouYear.Location = New System.Drawing.Point(0, 2)
        Me.txtKyouyouYear.MaxLength = 4
        Me.txtKyouyouYear.Name = "txtKyouyouYear"
        Me.txtKyouyouYear.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtKyouyouYear.Size = New System.Drawing.Size(49, 20)
        Me.txtKyouyouYear.TabIndex = 0
        Me.txtKyouyouYear.Text = "Text2"
        Me.txtKyouyouYear.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label20
        '
        Me.Label20.BackColor = System.Drawing.SystemColors.Control
        Me.Label20.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label20.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label20.Location = New System.Drawing.Point(147, 2)
        Me.Label20.Name = "Label20"
        Me.Label20.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label20.Size = New System.Drawing.Size(22, 20)
        Me.Label20.TabIndex = 51
        Me.Label20.Text = "日"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label21
        '
        Me.Label21.BackColor = System.Drawing.SystemColors.Control
        Me.Label21.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label21.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label21.Location = New System.Drawing.Point(98, 2)
        Me.Label21.Name = "Label21"
        Me.Label21.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label21.Size = New System.Drawing.Size(22, 20)
        Me.Label21.TabIndex = 50
        Me.Label21.Text = "月"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label26
        '
        Me.Label26.BackColor = System.Drawing.SystemColors.Control
        Me.Label26.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label26.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label26.Location = New System.Drawing.Point(49, 2)
        Me.Label26.Name = "Label26"
        Me.Label26.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label26.Size = New System.Drawing.Size(22, 20)
        Me.Label26.TabIndex = 49
        Me.Label26.Text = "年"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblInputMsg_1
        '
        Me.lblInputMsg_1.BackColor = System.Drawing.SystemColors.Control
        Me.lblInputMsg_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInputMsg_1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblInputMsg_1.ForeColor = System.Drawing.Color.Tomato
        Me.lblInputMsg_1.Location = New System.Drawing.Point(167, 2)
        Me.lblInputMsg_1.Name = "lblInputMsg_1"
        Me.lblInputMsg_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInputMsg_1.Size = New System.Drawing.Size(148, 20)
        Me.lblInputMsg_1.TabIndex = 48
        Me.lblInputMsg_1.Text = "Label9"
        Me.lblInputMsg_1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label28
        '
        Me.Label28.BackColor = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label28.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label28.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label28.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label28.Location = New System.Drawing.Point(20, 269)
        Me.Label28.Name = "Label28"
        Me.Label28.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label28.Size = New System.Drawing.Size(85, 22)
        Me.Label28.TabIndex = 69
        Me.Label28.Text = "供用開始日"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelJobaiDate
        '
        Me.LabelJobaiDate.Location = New System.Drawing.Point(266, 17)
        Me.LabelJobaiDate.Name = "LabelJobaiDate"
        Me.LabelJobaiDate.Size = New System.Drawing.Size(146, 20)
        Me.LabelJobaiDate.TabIndex = 67
        Me.LabelJobaiDate.Text = "H12/01/01"
        Me.LabelJobaiDate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelSyoukyakuStatus
        '
        Me.LabelSyoukyakuStatus.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelSyoukyakuStatus.Location = New System.Drawing.Point(174, 17)
        Me.LabelSyoukyakuStatus.Name = "LabelSyoukyakuStatus"
        Me.LabelSyoukyakuStatus.Size = New System.Drawing.Size(92, 20)
        Me.LabelSyoukyakuStatus.TabIndex = 66
        Me.LabelSyoukyakuStatus.Text = "償却済み"
        Me.LabelSyoukyakuStatus.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtMemo
        '
        Me.txtMemo.BackColor = System.Drawing.SystemColors.Window
        Me.txtMemo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMemo.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtMemo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMemo.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtMemo.Location = New System.Drawing.Point(105, 171)
        Me.txtMemo.MaxLength = 0
        Me.txtMemo.Multiline = True
        Me.txtMemo.Name = "txtMemo"
        Me.txtMemo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMemo.Size = New System.Drawing.Size(307, 64)
        Me.txtMemo.TabIndex = 5
        '
        'cmbKamokuCode
        '
        Me.cmbKamokuCode.BackColor = System.Drawing.SystemColors.Window
        Me.cmbKamokuCode.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbKamokuCode.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbKamokuCode.Location = New System.Drawing.Point(154, 45)
        Me.cmbKamokuCode.Name = "cmbKamokuCode"
        Me.cmbKamokuCode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbKamokuCode.Size = New System.Drawing.Size(182, 21)
        Me.cmbKamokuCode.TabIndex = 55
        Me.cmbKamokuCode.Text = "Combo1"
        Me.cmbKamokuCode.Visible = False
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Frame1.Controls.Add(Me.lblInputMsg)
        Me.Frame1.Controls.Add(Me.txtDay)
        Me.Frame1.Controls.Add(Me.txtMonth)
        Me.Frame1.Controls.Add(Me.txtYear)
        Me.Frame1.Controls.Add(Me.Label17)
        Me.Frame1.Controls.Add(Me.Label16)
        Me.Frame1.Controls.Add(Me.Label15)
        Me.Frame1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(105, 241)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(274, 22)
        Me.Frame1.TabIndex = 8
        Me.Frame1.TabStop = True
        '
        'txtDay
        '
        Me.txtDay.AcceptsReturn = True
        Me.txtDay.BackColor = System.Drawing.SystemColors.Window
        Me.txtDay.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDay.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDay.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtDay.Location = New System.Drawing.Point(119, 2)
        Me.txtDay.MaxLength = 2
        Me.txtDay.Name = "txtDay"
        Me.txtDay.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDay.Size = New System.Drawing.Size(28, 20)
        Me.txtDay.TabIndex = 2
        Me.txtDay.Text = "Text4"
        Me.txtDay.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtMonth
        '
        Me.txtMonth.AcceptsReturn = True
        Me.txtMonth.BackColor = System.Drawing.SystemColors.Window
        Me.txtMonth.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMonth.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMonth.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtMonth.Location = New System.Drawing.Point(70, 2)
        Me.txtMonth.MaxLength = 2
        Me.txtMonth.Name = "txtMonth"
        Me.txtMonth.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMonth.Size = New System.Drawing.Size(28, 20)
        Me.txtMonth.TabIndex = 1
        Me.txtMonth.Text = "Text3"
        Me.txtMonth.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtYear
        '
        Me.txtYear.AcceptsReturn = True
        Me.txtYear.BackColor = System.Drawing.SystemColors.Window
        Me.txtYear.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtYear.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtYear.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtYear.Location = New System.Drawing.Point(0, 2)
        Me.txtYear.MaxLength = 4
        Me.txtYear.Name = "txtYear"
        Me.txtYear.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtYear.Size = New System.Drawing.Size(49, 20)
        Me.txtYear.TabIndex = 0
        Me.txtYear.Text = "Text2"
        Me.txtYear.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label17
        '
        Me.Label17.BackColor = System.Drawing.SystemColors.Control
        Me.Label17.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label17.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label17.Location = New System.Drawing.Point(147, 2)
        Me.Label17.Name = "Label17"
        Me.Label17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label17.Size = New System.Drawing.Size(22, 20)
        Me.Label17.TabIndex = 51
        Me.Label17.Text = "日"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label16
        '
        Me.Label16.BackColor = System.Drawing.SystemColors.Control
        Me.Label16.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label16.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label16.Location = New System.Drawing.Point(98, 2)
        Me.Label16.Name = "Label16"
        Me.Label16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label16.Size = New System.Drawing.Size(22, 20)
        Me.Label16.TabIndex = 50
        Me.Label16.Text = "月"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.SystemColors.Control
        Me.Label15.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label15.Location = New System.Drawing.Point(49, 2)
        Me.Label15.Name = "Label15"
        Me.Label15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label15.Size = New System.Drawing.Size(22, 20)
        Me.Label15.TabIndex = 49
        Me.Label15.Text = "年"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblInputMsg
        '
        Me.lblInputMsg.BackColor = System.Drawing.SystemColors.Control
        Me.lblInputMsg.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInputMsg.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInputMsg.Location = New System.Drawing.Point(164, 2)
        Me.lblInputMsg.Name = "lblInputMsg"
        Me.lblInputMsg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInputMsg.Size = New System.Drawing.Size(117, 20)
        Me.lblInputMsg.TabIndex = 48
        Me.lblInputMsg.Text = "Label9"
        Me.lblInputMsg.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtName
        '
        Me.txtName.AcceptsReturn = True
        Me.txtName.BackColor = System.Drawing.SystemColors.Window
        Me.txtName.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtName.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtName.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtName.Location = New System.Drawing.Point(105, 143)
        Me.txtName.MaxLength = 48
        Me.txtName.Name = "txtName"
        Me.txtName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtName.Size = New System.Drawing.Size(307, 19)
        Me.txtName.TabIndex = 4
        Me.txtName.Text = "１２３４５６７８９０１２３４５６７８９０１２３４"
        '
        'cmbType
        '
        Me.cmbType.BackColor = System.Drawing.SystemColors.Window
        Me.cmbType.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbType.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbType.Location = New System.Drawing.Point(105, 297)
        Me.cmbType.Name = "cmbType"
        Me.cmbType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbType.Size = New System.Drawing.Size(161, 21)
        Me.cmbType.TabIndex = 10
        '
        'txtKamokuCode
        '
        Me.txtKamokuCode.AcceptsReturn = True
        Me.txtKamokuCode.BackColor = System.Drawing.SystemColors.Window
        Me.txtKamokuCode.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtKamokuCode.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtKamokuCode.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtKamokuCode.Location = New System.Drawing.Point(105, 45)
        Me.txtKamokuCode.MaxLength = 5
        Me.txtKamokuCode.Name = "txtKamokuCode"
        Me.txtKamokuCode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtKamokuCode.Size = New System.Drawing.Size(49, 20)
        Me.txtKamokuCode.TabIndex = 2
        Me.txtKamokuCode.Text = "12345"
        '
        'cmbKeirikubun
        '
        Me.cmbKeirikubun.BackColor = System.Drawing.SystemColors.Window
        Me.cmbKeirikubun.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbKeirikubun.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbKeirikubun.Location = New System.Drawing.Point(105, 115)
        Me.cmbKeirikubun.Name = "cmbKeirikubun"
        Me.cmbKeirikubun.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbKeirikubun.Size = New System.Drawing.Size(307, 21)
        Me.cmbKeirikubun.TabIndex = 3
        Me.cmbKeirikubun.Text = "cmbKeirikubun"
        '
        'txtNumber
        '
        Me.txtNumber.AcceptsReturn = True
        Me.txtNumber.BackColor = System.Drawing.SystemColors.Window
        Me.txtNumber.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNumber.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNumber.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtNumber.Location = New System.Drawing.Point(105, 17)
        Me.txtNumber.MaxLength = 8
        Me.txtNumber.Name = "txtNumber"
        Me.txtNumber.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNumber.Size = New System.Drawing.Size(63, 20)
        Me.txtNumber.TabIndex = 0
        Me.txtNumber.Text = "12345678"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(20, 241)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(85, 22)
        Me.Label4.TabIndex = 54
        Me.Label4.Text = "取得年月日"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(20, 143)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(85, 20)
        Me.Label3.TabIndex = 53
        Me.Label3.Text = "名　　称"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label12.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Location = New System.Drawing.Point(20, 297)
        Me.Label12.Name = "Label12"
        Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label12.Size = New System.Drawing.Size(85, 22)
        Me.Label12.TabIndex = 52
        Me.Label12.Text = "分　  類"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblShisanType
        '
        Me.lblShisanType.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblShisanType.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblShisanType.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblShisanType.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblShisanType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblShisanType.Location = New System.Drawing.Point(105, 73)
        Me.lblShisanType.Name = "lblShisanType"
        Me.lblShisanType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblShisanType.Size = New System.Drawing.Size(307, 36)
        Me.lblShisanType.TabIndex = 34
        Me.lblShisanType.Text = "Label12"
        '
        'Label19
        '
        Me.Label19.BackColor = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label19.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label19.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label19.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label19.Location = New System.Drawing.Point(20, 45)
        Me.Label19.Name = "Label19"
        Me.Label19.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label19.Size = New System.Drawing.Size(85, 20)
        Me.Label19.TabIndex = 43
        Me.Label19.Text = "科目コード"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label13.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label13.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label13.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label13.Location = New System.Drawing.Point(20, 115)
        Me.Label13.Name = "Label13"
        Me.Label13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label13.Size = New System.Drawing.Size(85, 21)
        Me.Label13.TabIndex = 33
        Me.Label13.Text = "サービス区分"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label14.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label14.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label14.Location = New System.Drawing.Point(20, 17)
        Me.Label14.Name = "Label14"
        Me.Label14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label14.Size = New System.Drawing.Size(85, 20)
        Me.Label14.TabIndex = 32
        Me.Label14.Text = "資産コード"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label9.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(20, 73)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(85, 36)
        Me.Label9.TabIndex = 44
        Me.Label9.Text = "資産の種類"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label24
        '
        Me.Label24.BackColor = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label24.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label24.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label24.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label24.Location = New System.Drawing.Point(20, 171)
        Me.Label24.Name = "Label24"
        Me.Label24.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label24.Size = New System.Drawing.Size(85, 64)
        Me.Label24.TabIndex = 65
        Me.Label24.Text = "備　　考"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 500
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "")
        Me.ImageList1.Images.SetKeyName(1, "")
        Me.ImageList1.Images.SetKeyName(2, "")
        '
        'Frame2
        '
        Me.Frame2.BackColor = System.Drawing.SystemColors.Control
        Me.Frame2.Controls.Add(Me.CheckBoxKyumin)
        Me.Frame2.Controls.Add(Me.Label25)
        Me.Frame2.Controls.Add(Me.Label23)
        Me.Frame2.Controls.Add(Me.TextBoxHojoSyoukyakuMonth)
        Me.Frame2.Controls.Add(Me.TextBoxSyoukyakuMonth)
        Me.Frame2.Controls.Add(Me.TextBoxHojoSyoukyakuYear)
        Me.Frame2.Controls.Add(Me.TextBoxSyoukyakuYear)
        Me.Frame2.Controls.Add(Me.txtHojyoKisyuZan)
        Me.Frame2.Controls.Add(Me.txtSupport)
        Me.Frame2.Controls.Add(Me.cmbUnit)
        Me.Frame2.Controls.Add(Me.txtGetPrice)
        Me.Frame2.Controls.Add(Me.chkManualSet)
        Me.Frame2.Controls.Add(Me.txtHojyoSyoukyaku)
        Me.Frame2.Controls.Add(Me.txtSyoukyaku)
        Me.Frame2.Controls.Add(Me.txtKisyuZan)
        Me.Frame2.Controls.Add(Me.txtPrice)
        Me.Frame2.Controls.Add(Me.txtQty)
        Me.Frame2.Controls.Add(Me.Label11)
        Me.Frame2.Controls.Add(Me.Label22)
        Me.Frame2.Controls.Add(Me.lblHojyoKisyuZan)
        Me.Frame2.Controls.Add(Me.LabelToukiSyoukyakuHojokin)
        Me.Frame2.Controls.Add(Me.LabelToukiSyoukyaku)
        Me.Frame2.Controls.Add(Me.lblKisyuZan)
        Me.Frame2.Controls.Add(Me.Label10)
        Me.Frame2.Controls.Add(Me.Label18)
        Me.Frame2.Controls.Add(Me.Label5)
        Me.Frame2.Controls.Add(Me.ShapeContainer2)
        Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame2.Location = New System.Drawing.Point(7, 366)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame2.Size = New System.Drawing.Size(426, 183)
        Me.Frame2.TabIndex = 1
        Me.Frame2.TabStop = False
        '
        'CheckBoxKyumin
        '
        Me.CheckBoxKyumin.BackColor = System.Drawing.SystemColors.Control
        Me.CheckBoxKyumin.Cursor = System.Windows.Forms.Cursors.Default
        Me.CheckBoxKyumin.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CheckBoxKyumin.ForeColor = System.Drawing.Color.DarkBlue
        Me.CheckBoxKyumin.Location = New System.Drawing.Point(119, 102)
        Me.CheckBoxKyumin.Name = "CheckBoxKyumin"
        Me.CheckBoxKyumin.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CheckBoxKyumin.Size = New System.Drawing.Size(217, 19)
        Me.CheckBoxKyumin.TabIndex = 71
        Me.CheckBoxKyumin.Text = "休眠資産（減価償却をしない）"
        Me.CheckBoxKyumin.UseVisualStyleBackColor = False
        '
        'Label25
        '
        Me.Label25.BackColor = System.Drawing.Color.LavenderBlush
        Me.Label25.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label25.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label25.Location = New System.Drawing.Point(321, 17)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(91, 20)
        Me.Label25.TabIndex = 70
        Me.Label25.Text = "月償却額"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label23
        '
        Me.Label23.BackColor = System.Drawing.Color.LavenderBlush
        Me.Label23.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label23.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label23.Location = New System.Drawing.Point(229, 17)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(91, 20)
        Me.Label23.TabIndex = 69
        Me.Label23.Text = "年償却額"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextBoxHojoSyoukyakuMonth
        '
        Me.TextBoxHojoSyoukyakuMonth.BackColor = System.Drawing.Color.FromArgb(CType(CType(216, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(213, Byte), Integer))
        Me.TextBoxHojoSyoukyakuMonth.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxHojoSyoukyakuMonth.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextBoxHojoSyoukyakuMonth.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextBoxHojoSyoukyakuMonth.Location = New System.Drawing.Point(321, 65)
        Me.TextBoxHojoSyoukyakuMonth.Name = "TextBoxHojoSyoukyakuMonth"
        Me.TextBoxHojoSyoukyakuMonth.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextBoxHojoSyoukyakuMonth.Size = New System.Drawing.Size(91, 20)
        Me.TextBoxHojoSyoukyakuMonth.TabIndex = 68
        Me.TextBoxHojoSyoukyakuMonth.Text = "123,456,789"
        Me.TextBoxHojoSyoukyakuMonth.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBoxSyoukyakuMonth
        '
        Me.TextBoxSyoukyakuMonth.BackColor = System.Drawing.Color.FromArgb(CType(CType(216, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(213, Byte), Integer))
        Me.TextBoxSyoukyakuMonth.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxSyoukyakuMonth.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextBoxSyoukyakuMonth.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextBoxSyoukyakuMonth.Location = New System.Drawing.Point(321, 39)
        Me.TextBoxSyoukyakuMonth.Name = "TextBoxSyoukyakuMonth"
        Me.TextBoxSyoukyakuMonth.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextBoxSyoukyakuMonth.Size = New System.Drawing.Size(91, 20)
        Me.TextBoxSyoukyakuMonth.TabIndex = 67
        Me.TextBoxSyoukyakuMonth.Text = "123,456,789"
        Me.TextBoxSyoukyakuMonth.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBoxHojoSyoukyakuYear
        '
        Me.TextBoxHojoSyoukyakuYear.BackColor = System.Drawing.Color.LightCyan
        Me.TextBoxHojoSyoukyakuYear.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxHojoSyoukyakuYear.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextBoxHojoSyoukyakuYear.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextBoxHojoSyoukyakuYear.Location = New System.Drawing.Point(229, 65)
        Me.TextBoxHojoSyoukyakuYear.Name = "TextBoxHojoSyoukyakuYear"
        Me.TextBoxHojoSyoukyakuYear.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextBoxHojoSyoukyakuYear.Size = New System.Drawing.Size(91, 20)
        Me.TextBoxHojoSyoukyakuYear.TabIndex = 66
        Me.TextBoxHojoSyoukyakuYear.Text = "123,456,789"
        Me.TextBoxHojoSyoukyakuYear.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBoxSyoukyakuYear
        '
        Me.TextBoxSyoukyakuYear.BackColor = System.Drawing.Color.LightCyan
        Me.TextBoxSyoukyakuYear.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxSyoukyakuYear.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextBoxSyoukyakuYear.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextBoxSyoukyakuYear.Location = New System.Drawing.Point(229, 39)
        Me.TextBoxSyoukyakuYear.Name = "TextBoxSyoukyakuYear"
        Me.TextBoxSyoukyakuYear.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextBoxSyoukyakuYear.Size = New System.Drawing.Size(91, 20)
        Me.TextBoxSyoukyakuYear.TabIndex = 65
        Me.TextBoxSyoukyakuYear.Text = "123,456,789"
        Me.TextBoxSyoukyakuYear.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtHojyoKisyuZan
        '
        Me.txtHojyoKisyuZan.AcceptsReturn = True
        Me.txtHojyoKisyuZan.BackColor = System.Drawing.SystemColors.Window
        Me.txtHojyoKisyuZan.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtHojyoKisyuZan.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtHojyoKisyuZan.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtHojyoKisyuZan.Location = New System.Drawing.Point(312, 154)
        Me.txtHojyoKisyuZan.MaxLength = 13
        Me.txtHojyoKisyuZan.Name = "txtHojyoKisyuZan"
        Me.txtHojyoKisyuZan.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtHojyoKisyuZan.Size = New System.Drawing.Size(100, 20)
        Me.txtHojyoKisyuZan.TabIndex = 8
        Me.txtHojyoKisyuZan.Text = "Text1"
        Me.txtHojyoKisyuZan.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtSupport
        '
        Me.txtSupport.AcceptsReturn = True
        Me.txtSupport.BackColor = System.Drawing.SystemColors.Window
        Me.txtSupport.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSupport.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSupport.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtSupport.Location = New System.Drawing.Point(105, 65)
        Me.txtSupport.MaxLength = 13
        Me.txtSupport.Name = "txtSupport"
        Me.txtSupport.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSupport.Size = New System.Drawing.Size(105, 20)
        Me.txtSupport.TabIndex = 3
        Me.txtSupport.Text = "123,456,789"
        Me.txtSupport.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cmbUnit
        '
        Me.cmbUnit.BackColor = System.Drawing.SystemColors.Window
        Me.cmbUnit.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbUnit.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbUnit.Location = New System.Drawing.Point(295, 99)
        Me.cmbUnit.Name = "cmbUnit"
        Me.cmbUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbUnit.Size = New System.Drawing.Size(91, 21)
        Me.cmbUnit.TabIndex = 4
        Me.cmbUnit.Text = "Combo1"
        Me.cmbUnit.Visible = False
        '
        'txtGetPrice
        '
        Me.txtGetPrice.AcceptsReturn = True
        Me.txtGetPrice.BackColor = System.Drawing.SystemColors.Window
        Me.txtGetPrice.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtGetPrice.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtGetPrice.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtGetPrice.Location = New System.Drawing.Point(105, 39)
        Me.txtGetPrice.MaxLength = 0
        Me.txtGetPrice.Name = "txtGetPrice"
        Me.txtGetPrice.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtGetPrice.Size = New System.Drawing.Size(105, 20)
        Me.txtGetPrice.TabIndex = 1
        Me.txtGetPrice.Text = "123,456,789,000"
        Me.txtGetPrice.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkManualSet
        '
        Me.chkManualSet.BackColor = System.Drawing.SystemColors.Control
        Me.chkManualSet.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkManualSet.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkManualSet.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkManualSet.Location = New System.Drawing.Point(20, 102)
        Me.chkManualSet.Name = "chkManualSet"
        Me.chkManualSet.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkManualSet.Size = New System.Drawing.Size(85, 19)
        Me.chkManualSet.TabIndex = 61
        Me.chkManualSet.Text = "手動設定"
        Me.chkManualSet.UseVisualStyleBackColor = False
        '
        'txtHojyoSyoukyaku
        '
        Me.txtHojyoSyoukyaku.AcceptsReturn = True
        Me.txtHojyoSyoukyaku.BackColor = System.Drawing.SystemColors.Window
        Me.txtHojyoSyoukyaku.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtHojyoSyoukyaku.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtHojyoSyoukyaku.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtHojyoSyoukyaku.Location = New System.Drawing.Point(105, 154)
        Me.txtHojyoSyoukyaku.MaxLength = 0
        Me.txtHojyoSyoukyaku.Name = "txtHojyoSyoukyaku"
        Me.txtHojyoSyoukyaku.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtHojyoSyoukyaku.Size = New System.Drawing.Size(105, 20)
        Me.txtHojyoSyoukyaku.TabIndex = 7
        Me.txtHojyoSyoukyaku.Text = "Text2"
        Me.txtHojyoSyoukyaku.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtSyoukyaku
        '
        Me.txtSyoukyaku.AcceptsReturn = True
        Me.txtSyoukyaku.BackColor = System.Drawing.SystemColors.Window
        Me.txtSyoukyaku.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSyoukyaku.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSyoukyaku.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtSyoukyaku.Location = New System.Drawing.Point(105, 126)
        Me.txtSyoukyaku.MaxLength = 0
        Me.txtSyoukyaku.Name = "txtSyoukyaku"
        Me.txtSyoukyaku.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSyoukyaku.Size = New System.Drawing.Size(105, 20)
        Me.txtSyoukyaku.TabIndex = 5
        Me.txtSyoukyaku.Text = "Text1"
        Me.txtSyoukyaku.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtKisyuZan
        '
        Me.txtKisyuZan.AcceptsReturn = True
        Me.txtKisyuZan.BackColor = System.Drawing.SystemColors.Window
        Me.txtKisyuZan.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtKisyuZan.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtKisyuZan.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtKisyuZan.Location = New System.Drawing.Point(312, 126)
        Me.txtKisyuZan.MaxLength = 13
        Me.txtKisyuZan.Name = "txtKisyuZan"
        Me.txtKisyuZan.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtKisyuZan.Size = New System.Drawing.Size(100, 20)
        Me.txtKisyuZan.TabIndex = 6
        Me.txtKisyuZan.Text = "3,456,789,000"
        Me.txtKisyuZan.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtPrice
        '
        Me.txtPrice.AcceptsReturn = True
        Me.txtPrice.BackColor = System.Drawing.SystemColors.Window
        Me.txtPrice.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPrice.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPrice.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtPrice.Location = New System.Drawing.Point(391, 154)
        Me.txtPrice.MaxLength = 13
        Me.txtPrice.Name = "txtPrice"
        Me.txtPrice.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPrice.Size = New System.Drawing.Size(105, 20)
        Me.txtPrice.TabIndex = 2
        Me.txtPrice.Text = "1,234,567,890"
        Me.txtPrice.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtPrice.Visible = False
        '
        'txtQty
        '
        Me.txtQty.AcceptsReturn = True
        Me.txtQty.BackColor = System.Drawing.SystemColors.Window
        Me.txtQty.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtQty.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtQty.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtQty.Location = New System.Drawing.Point(105, 13)
        Me.txtQty.MaxLength = 4
        Me.txtQty.Name = "txtQty"
        Me.txtQty.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtQty.Size = New System.Drawing.Size(56, 20)
        Me.txtQty.TabIndex = 0
        Me.txtQty.Text = "1234"
        Me.txtQty.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label11.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label11.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(20, 65)
        Me.Label11.Name = "Label11"
        Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label11.Size = New System.Drawing.Size(85, 20)
        Me.Label11.TabIndex = 26
        Me.Label11.Text = "うち補助金額"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label22
        '
        Me.Label22.BackColor = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label22.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label22.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label22.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label22.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label22.Location = New System.Drawing.Point(210, 98)
        Me.Label22.Name = "Label22"
        Me.Label22.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label22.Size = New System.Drawing.Size(85, 22)
        Me.Label22.TabIndex = 63
        Me.Label22.Text = "単　　位"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label22.Visible = False
        '
        'lblHojyoKisyuZan
        '
        Me.lblHojyoKisyuZan.BackColor = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblHojyoKisyuZan.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblHojyoKisyuZan.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHojyoKisyuZan.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblHojyoKisyuZan.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHojyoKisyuZan.Location = New System.Drawing.Point(220, 154)
        Me.lblHojyoKisyuZan.Name = "lblHojyoKisyuZan"
        Me.lblHojyoKisyuZan.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHojyoKisyuZan.Size = New System.Drawing.Size(92, 20)
        Me.lblHojyoKisyuZan.TabIndex = 45
        Me.lblHojyoKisyuZan.Text = "うち補助金額"
        Me.lblHojyoKisyuZan.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelToukiSyoukyakuHojokin
        '
        Me.LabelToukiSyoukyakuHojokin.BackColor = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.LabelToukiSyoukyakuHojokin.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabelToukiSyoukyakuHojokin.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelToukiSyoukyakuHojokin.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelToukiSyoukyakuHojokin.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelToukiSyoukyakuHojokin.Location = New System.Drawing.Point(20, 154)
        Me.LabelToukiSyoukyakuHojokin.Name = "LabelToukiSyoukyakuHojokin"
        Me.LabelToukiSyoukyakuHojokin.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelToukiSyoukyakuHojokin.Size = New System.Drawing.Size(85, 20)
        Me.LabelToukiSyoukyakuHojokin.TabIndex = 57
        Me.LabelToukiSyoukyakuHojokin.Text = "うち補助金額"
        Me.LabelToukiSyoukyakuHojokin.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelToukiSyoukyaku
        '
        Me.LabelToukiSyoukyaku.BackColor = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.LabelToukiSyoukyaku.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabelToukiSyoukyaku.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelToukiSyoukyaku.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelToukiSyoukyaku.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelToukiSyoukyaku.Location = New System.Drawing.Point(20, 126)
        Me.LabelToukiSyoukyaku.Name = "LabelToukiSyoukyaku"
        Me.LabelToukiSyoukyaku.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelToukiSyoukyaku.Size = New System.Drawing.Size(85, 20)
        Me.LabelToukiSyoukyaku.TabIndex = 56
        Me.LabelToukiSyoukyaku.Text = "当期償却価額"
        Me.LabelToukiSyoukyaku.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblKisyuZan
        '
        Me.lblKisyuZan.BackColor = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblKisyuZan.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblKisyuZan.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblKisyuZan.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblKisyuZan.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblKisyuZan.Location = New System.Drawing.Point(220, 126)
        Me.lblKisyuZan.Name = "lblKisyuZan"
        Me.lblKisyuZan.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblKisyuZan.Size = New System.Drawing.Size(92, 20)
        Me.lblKisyuZan.TabIndex = 46
        Me.lblKisyuZan.Text = " 期首残高"
        Me.lblKisyuZan.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label10.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label10.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Location = New System.Drawing.Point(20, 39)
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label10.Size = New System.Drawing.Size(85, 20)
        Me.Label10.TabIndex = 27
        Me.Label10.Text = "取得価額"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label18
        '
        Me.Label18.BackColor = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label18.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label18.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label18.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label18.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label18.Location = New System.Drawing.Point(391, 128)
        Me.Label18.Name = "Label18"
        Me.Label18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label18.Size = New System.Drawing.Size(85, 20)
        Me.Label18.TabIndex = 30
        Me.Label18.Text = "単 　 価"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label18.Visible = False
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(20, 13)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(85, 20)
        Me.Label5.TabIndex = 25
        Me.Label5.Text = "数　　量"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblMode
        '
        Me.lblMode.BackColor = System.Drawing.Color.Red
        Me.lblMode.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMode.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMode.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMode.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblMode.Location = New System.Drawing.Point(7, 4)
        Me.lblMode.Name = "lblMode"
        Me.lblMode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMode.Size = New System.Drawing.Size(253, 22)
        Me.lblMode.TabIndex = 29
        Me.lblMode.Text = "Label18"
        Me.lblMode.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PanelBottom
        '
        Me.PanelBottom.Controls.Add(Me.comClose)
        Me.PanelBottom.Controls.Add(Me.comDelete)
        Me.PanelBottom.Controls.Add(Me.comEntery)
        Me.PanelBottom.Controls.Add(Me.comCancel)
        Me.PanelBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelBottom.Location = New System.Drawing.Point(0, 555)
        Me.PanelBottom.Name = "PanelBottom"
        Me.PanelBottom.Size = New System.Drawing.Size(787, 58)
        Me.PanelBottom.TabIndex = 4
        '
        'comClose
        '
        Me.comClose.BackColor = System.Drawing.SystemColors.Control
        Me.comClose.Cursor = System.Windows.Forms.Cursors.Default
        Me.comClose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comClose.Image = CType(resources.GetObject("comClose.Image"), System.Drawing.Image)
        Me.comClose.Location = New System.Drawing.Point(670, 7)
        Me.comClose.Name = "comClose"
        Me.comClose.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comClose.Size = New System.Drawing.Size(106, 43)
        Me.comClose.TabIndex = 27
        Me.comClose.TabStop = False
        Me.comClose.Text = "閉じる"
        Me.comClose.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.comClose.UseVisualStyleBackColor = True
        '
        'comDelete
        '
        Me.comDelete.BackColor = System.Drawing.SystemColors.Control
        Me.comDelete.Cursor = System.Windows.Forms.Cursors.Default
        Me.comDelete.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comDelete.Image = CType(resources.GetObject("comDelete.Image"), System.Drawing.Image)
        Me.comDelete.Location = New System.Drawing.Point(305, 7)
        Me.comDelete.Name = "comDelete"
        Me.comDelete.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comDelete.Size = New System.Drawing.Size(106, 43)
        Me.comDelete.TabIndex = 26
        Me.comDelete.TabStop = False
        Me.comDelete.Text = "削　除"
        Me.comDelete.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.comDelete.UseVisualStyleBackColor = True
        '
        'comEntery
        '
        Me.comEntery.BackColor = System.Drawing.SystemColors.Control
        Me.comEntery.Cursor = System.Windows.Forms.Cursors.Default
        Me.comEntery.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comEntery.Image = CType(resources.GetObject("comEntery.Image"), System.Drawing.Image)
        Me.comEntery.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.comEntery.Location = New System.Drawing.Point(130, 7)
        Me.comEntery.Name = "comEntery"
        Me.comEntery.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comEntery.Size = New System.Drawing.Size(106, 43)
        Me.comEntery.TabIndex = 25
        Me.comEntery.Text = "登　録"
        Me.comEntery.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.comEntery.UseVisualStyleBackColor = True
        '
        'comCancel
        '
        Me.comCancel.BackColor = System.Drawing.SystemColors.Control
        Me.comCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.comCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comCancel.Image = CType(resources.GetObject("comCancel.Image"), System.Drawing.Image)
        Me.comCancel.Location = New System.Drawing.Point(18, 7)
        Me.comCancel.Name = "comCancel"
        Me.comCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comCancel.Size = New System.Drawing.Size(106, 43)
        Me.comCancel.TabIndex = 24
        Me.comCancel.TabStop = False
        Me.comCancel.Text = "キャンセル"
        Me.comCancel.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.comCancel.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.TreeView1)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Location = New System.Drawing.Point(453, 4)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(323, 298)
        Me.Panel2.TabIndex = 39
        '
        'TreeView1
        '
        Me.TreeView1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TreeView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeView1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TreeView1.FullRowSelect = True
        Me.TreeView1.Location = New System.Drawing.Point(0, 22)
        Me.TreeView1.Name = "TreeView1"
        Me.TreeView1.Size = New System.Drawing.Size(323, 276)
        Me.TreeView1.TabIndex = 29
        Me.TreeView1.TabStop = False
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(323, 22)
        Me.Label1.TabIndex = 30
        Me.Label1.Text = "資　産　の　種　類"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StatusLabel1})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 613)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(787, 22)
        Me.StatusStrip1.SizingGrip = False
        Me.StatusStrip1.TabIndex = 42
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'StatusLabel1
        '
        Me.StatusLabel1.ForeColor = System.Drawing.Color.MediumBlue
        Me.StatusLabel1.Name = "StatusLabel1"
        Me.StatusLabel1.Size = New System.Drawing.Size(117, 17)
        Me.StatusLabel1.Text = "ToolStripStatusLabel1"
        '
        'frmInp_Input
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(787, 635)
        Me.ControlBox = False
        Me.Controls.Add(Me.PanelBottom)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Frame3)
        Me.Controls.Add(Me.Frame4)
        Me.Controls.Add(Me.Frame2)
        Me.Controls.Add(Me.lblMode)
        Me.Controls.Add(Me.ShapeContainer1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmInp_Input"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "資産登録"
        Me.Frame3.ResumeLayout(False)
        Me.Frame3.PerformLayout()
        Me.Frame4.ResumeLayout(False)
        Me.Frame4.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Frame1.ResumeLayout(False)
        Me.Frame1.PerformLayout()
        Me.Frame2.ResumeLayout(False)
        Me.Frame2.PerformLayout()
        Me.PanelBottom.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

	End Sub
#End Region 
End Class
