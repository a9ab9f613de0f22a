<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMas_Kamoku
#Region "Windows フォーム デザイナで生成されたコード "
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
    'Windows フォーム デザイナで必要なものです。
    Private components As System.ComponentModel.IContainer
    Public WithEvents Image1 As System.Windows.Forms.PictureBox
    Public WithEvents Frame3 As System.Windows.Forms.GroupBox
    Public WithEvents txtCode As System.Windows.Forms.TextBox
    Public WithEvents txtViewTitle As System.Windows.Forms.TextBox
    Public WithEvents cmbShisanType As System.Windows.Forms.ComboBox
    Public WithEvents chkUse As System.Windows.Forms.CheckBox
    Public WithEvents cmbType As System.Windows.Forms.ComboBox
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents Line1 As Microsoft.VisualBasic.PowerPacks.LineShape
    Public WithEvents Line2 As Microsoft.VisualBasic.PowerPacks.LineShape
    Public WithEvents lblOldCode As System.Windows.Forms.Label
    Public WithEvents Label12 As System.Windows.Forms.Label
    Public WithEvents Frame1 As System.Windows.Forms.GroupBox
    Public WithEvents comCancel As System.Windows.Forms.Button
    Public WithEvents comClose As System.Windows.Forms.Button
    Public WithEvents comEdit As System.Windows.Forms.Button
    Public WithEvents comEntery As System.Windows.Forms.Button
    Public WithEvents comAddNew As System.Windows.Forms.Button
    Public WithEvents comDelete As System.Windows.Forms.Button
    Public WithEvents comPrint As System.Windows.Forms.Button
    Public WithEvents comAddChild As System.Windows.Forms.Button
    Public WithEvents _comUpDown_0 As System.Windows.Forms.Button
    Public WithEvents _comUpDown_1 As System.Windows.Forms.Button
    Public WithEvents Line3 As Microsoft.VisualBasic.PowerPacks.LineShape
    Public WithEvents Line4 As Microsoft.VisualBasic.PowerPacks.LineShape
    Public WithEvents Frame2 As System.Windows.Forms.GroupBox
    Public WithEvents comUpDown As Microsoft.VisualBasic.Compatibility.VB6.ButtonArray
    Public WithEvents ShapeContainer3 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Public WithEvents ShapeContainer2 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Public WithEvents ShapeContainer1 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    '注意: 以下のプロシージャは Windows フォーム デザイナで必要です
    '変更するには、Windows フォーム デザイナを使用してください。  
    '他のエディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMas_Kamoku))
        Me.ShapeContainer3 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer
        Me.Line1 = New Microsoft.VisualBasic.PowerPacks.LineShape
        Me.Line2 = New Microsoft.VisualBasic.PowerPacks.LineShape
        Me.ShapeContainer2 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer
        Me.Line4 = New Microsoft.VisualBasic.PowerPacks.LineShape
        Me.ShapeContainer1 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer
        Me.Line3 = New Microsoft.VisualBasic.PowerPacks.LineShape
        Me.Frame3 = New System.Windows.Forms.GroupBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Image1 = New System.Windows.Forms.PictureBox
        Me.Frame2 = New System.Windows.Forms.GroupBox
        Me.Frame1 = New System.Windows.Forms.GroupBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.txtCode = New System.Windows.Forms.TextBox
        Me.txtViewTitle = New System.Windows.Forms.TextBox
        Me.cmbShisanType = New System.Windows.Forms.ComboBox
        Me.chkUse = New System.Windows.Forms.CheckBox
        Me.cmbType = New System.Windows.Forms.ComboBox
        Me.lblOldCode = New System.Windows.Forms.Label
        Me.comCancel = New System.Windows.Forms.Button
        Me.comClose = New System.Windows.Forms.Button
        Me.comEdit = New System.Windows.Forms.Button
        Me.comEntery = New System.Windows.Forms.Button
        Me.comAddNew = New System.Windows.Forms.Button
        Me.comDelete = New System.Windows.Forms.Button
        Me.comPrint = New System.Windows.Forms.Button
        Me.comAddChild = New System.Windows.Forms.Button
        Me._comUpDown_0 = New System.Windows.Forms.Button
        Me._comUpDown_1 = New System.Windows.Forms.Button
        Me.comUpDown = New Microsoft.VisualBasic.Compatibility.VB6.ButtonArray(Me.components)
        Me.MSFlexGrid1 = New AxMSFlexGridLib.AxMSFlexGrid
        Me.Frame3.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.Image1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Frame2.SuspendLayout()
        Me.Frame1.SuspendLayout()
        CType(Me.comUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MSFlexGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ShapeContainer3
        '
        Me.ShapeContainer3.Location = New System.Drawing.Point(0, 12)
        Me.ShapeContainer3.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer3.Name = "ShapeContainer3"
        Me.ShapeContainer3.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.Line1, Me.Line2})
        Me.ShapeContainer3.Size = New System.Drawing.Size(463, 171)
        Me.ShapeContainer3.TabIndex = 23
        Me.ShapeContainer3.TabStop = False
        '
        'Line1
        '
        Me.Line1.BorderColor = System.Drawing.SystemColors.InactiveCaption
        Me.Line1.Name = "Line1"
        Me.Line1.X1 = 7
        Me.Line1.X2 = 441
        Me.Line1.Y1 = 42
        Me.Line1.Y2 = 42
        '
        'Line2
        '
        Me.Line2.BorderColor = System.Drawing.SystemColors.Window
        Me.Line2.Name = "Line2"
        Me.Line2.X1 = 7
        Me.Line2.X2 = 441
        Me.Line2.Y1 = 43
        Me.Line2.Y2 = 43
        '
        'ShapeContainer2
        '
        Me.ShapeContainer2.Location = New System.Drawing.Point(0, 13)
        Me.ShapeContainer2.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer2.Name = "ShapeContainer2"
        Me.ShapeContainer2.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.Line3, Me.Line4})
        Me.ShapeContainer2.Size = New System.Drawing.Size(463, 417)
        Me.ShapeContainer2.TabIndex = 19
        Me.ShapeContainer2.TabStop = False
        '
        'Line4
        '
        Me.Line4.BorderColor = System.Drawing.SystemColors.ControlLight
        Me.Line4.Name = "Line4"
        Me.Line4.X1 = 0
        Me.Line4.X2 = 455
        Me.Line4.Y1 = 338
        Me.Line4.Y2 = 338
        '
        'ShapeContainer1
        '
        Me.ShapeContainer1.Location = New System.Drawing.Point(0, 13)
        Me.ShapeContainer1.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer1.Name = "ShapeContainer1"
        Me.ShapeContainer1.Size = New System.Drawing.Size(457, 85)
        Me.ShapeContainer1.TabIndex = 31
        Me.ShapeContainer1.TabStop = False
        '
        'Line3
        '
        Me.Line3.BorderColor = System.Drawing.SystemColors.ControlDark
        Me.Line3.Name = "Line3"
        Me.Line3.X1 = 0
        Me.Line3.X2 = 455
        Me.Line3.Y1 = 337
        Me.Line3.Y2 = 337
        '
        'Frame3
        '
        Me.Frame3.BackColor = System.Drawing.SystemColors.Control
        Me.Frame3.Controls.Add(Me.Panel1)
        Me.Frame3.Controls.Add(Me.Image1)
        Me.Frame3.Controls.Add(Me.ShapeContainer1)
        Me.Frame3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame3.Location = New System.Drawing.Point(373, 7)
        Me.Frame3.Name = "Frame3"
        Me.Frame3.Padding = New System.Windows.Forms.Padding(0, 0, 6, 6)
        Me.Frame3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame3.Size = New System.Drawing.Size(463, 104)
        Me.Frame3.TabIndex = 23
        Me.Frame3.TabStop = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel1.Location = New System.Drawing.Point(45, 13)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(412, 85)
        Me.Panel1.TabIndex = 32
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(35, 4)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(72, 13)
        Me.Label2.TabIndex = 35
        Me.Label2.Text = "科目の追加"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(140, 4)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(228, 13)
        Me.Label5.TabIndex = 34
        Me.Label5.Text = "科目を追加するには資産の種類を選択し"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(36, 48)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(98, 13)
        Me.Label6.TabIndex = 33
        Me.Label6.Text = "補助科目の追加"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(140, 48)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(227, 13)
        Me.Label7.TabIndex = 32
        Me.Label7.Text = "補助科目を追加するには科目を選択して"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(142, 20)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(185, 13)
        Me.Label8.TabIndex = 31
        Me.Label8.Text = "［新　規］ボタンを押してください。"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(142, 64)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(228, 13)
        Me.Label9.TabIndex = 30
        Me.Label9.Text = "［補助科目追加］ボタンを押してください。"
        '
        'Image1
        '
        Me.Image1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Image1.Image = CType(resources.GetObject("Image1.Image"), System.Drawing.Image)
        Me.Image1.Location = New System.Drawing.Point(3, 13)
        Me.Image1.Name = "Image1"
        Me.Image1.Size = New System.Drawing.Size(36, 36)
        Me.Image1.TabIndex = 30
        Me.Image1.TabStop = False
        '
        'Frame2
        '
        Me.Frame2.BackColor = System.Drawing.SystemColors.Control
        Me.Frame2.Controls.Add(Me.Frame1)
        Me.Frame2.Controls.Add(Me.comCancel)
        Me.Frame2.Controls.Add(Me.comClose)
        Me.Frame2.Controls.Add(Me.comEdit)
        Me.Frame2.Controls.Add(Me.comEntery)
        Me.Frame2.Controls.Add(Me.comAddNew)
        Me.Frame2.Controls.Add(Me.comDelete)
        Me.Frame2.Controls.Add(Me.comPrint)
        Me.Frame2.Controls.Add(Me.comAddChild)
        Me.Frame2.Controls.Add(Me._comUpDown_0)
        Me.Frame2.Controls.Add(Me._comUpDown_1)
        Me.Frame2.Controls.Add(Me.ShapeContainer2)
        Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame2.Location = New System.Drawing.Point(373, 117)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame2.Size = New System.Drawing.Size(463, 430)
        Me.Frame2.TabIndex = 7
        Me.Frame2.TabStop = False
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.SystemColors.Control
        Me.Frame1.Controls.Add(Me.Label3)
        Me.Frame1.Controls.Add(Me.Label1)
        Me.Frame1.Controls.Add(Me.Label4)
        Me.Frame1.Controls.Add(Me.Label12)
        Me.Frame1.Controls.Add(Me.txtCode)
        Me.Frame1.Controls.Add(Me.txtViewTitle)
        Me.Frame1.Controls.Add(Me.cmbShisanType)
        Me.Frame1.Controls.Add(Me.chkUse)
        Me.Frame1.Controls.Add(Me.cmbType)
        Me.Frame1.Controls.Add(Me.lblOldCode)
        Me.Frame1.Controls.Add(Me.ShapeContainer3)
        Me.Frame1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(0, 105)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(463, 183)
        Me.Frame1.TabIndex = 17
        Me.Frame1.TabStop = False
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(14, 70)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(148, 20)
        Me.Label3.TabIndex = 22
        Me.Label3.Text = " コード"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(14, 21)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(148, 20)
        Me.Label1.TabIndex = 21
        Me.Label1.Text = " 資産の種類"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(14, 98)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(148, 20)
        Me.Label4.TabIndex = 20
        Me.Label4.Text = " 名　　称"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label12.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Location = New System.Drawing.Point(14, 126)
        Me.Label12.Name = "Label12"
        Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label12.Size = New System.Drawing.Size(148, 20)
        Me.Label12.TabIndex = 18
        Me.Label12.Text = " 分　  類"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtCode
        '
        Me.txtCode.AcceptsReturn = True
        Me.txtCode.BackColor = System.Drawing.SystemColors.Window
        Me.txtCode.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCode.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCode.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtCode.Location = New System.Drawing.Point(161, 70)
        Me.txtCode.MaxLength = 4
        Me.txtCode.Name = "txtCode"
        Me.txtCode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCode.Size = New System.Drawing.Size(64, 19)
        Me.txtCode.TabIndex = 2
        Me.txtCode.Text = "Text1"
        '
        'txtViewTitle
        '
        Me.txtViewTitle.AcceptsReturn = True
        Me.txtViewTitle.BackColor = System.Drawing.SystemColors.Window
        Me.txtViewTitle.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtViewTitle.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtViewTitle.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtViewTitle.Location = New System.Drawing.Point(161, 98)
        Me.txtViewTitle.MaxLength = 25
        Me.txtViewTitle.Name = "txtViewTitle"
        Me.txtViewTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtViewTitle.Size = New System.Drawing.Size(267, 19)
        Me.txtViewTitle.TabIndex = 3
        Me.txtViewTitle.Text = "１２３４５６７８９０１２３４５６７８９０１２３４５"
        '
        'cmbShisanType
        '
        Me.cmbShisanType.BackColor = System.Drawing.SystemColors.Window
        Me.cmbShisanType.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbShisanType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbShisanType.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbShisanType.Location = New System.Drawing.Point(161, 21)
        Me.cmbShisanType.Name = "cmbShisanType"
        Me.cmbShisanType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbShisanType.Size = New System.Drawing.Size(267, 20)
        Me.cmbShisanType.TabIndex = 1
        '
        'chkUse
        '
        Me.chkUse.BackColor = System.Drawing.SystemColors.Control
        Me.chkUse.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkUse.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkUse.Location = New System.Drawing.Point(14, 154)
        Me.chkUse.Name = "chkUse"
        Me.chkUse.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkUse.Size = New System.Drawing.Size(218, 22)
        Me.chkUse.TabIndex = 5
        Me.chkUse.Text = "当科目の使用"
        Me.chkUse.UseVisualStyleBackColor = False
        '
        'cmbType
        '
        Me.cmbType.BackColor = System.Drawing.SystemColors.Window
        Me.cmbType.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbType.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbType.Location = New System.Drawing.Point(161, 126)
        Me.cmbType.Name = "cmbType"
        Me.cmbType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbType.Size = New System.Drawing.Size(141, 20)
        Me.cmbType.TabIndex = 4
        '
        'lblOldCode
        '
        Me.lblOldCode.BackColor = System.Drawing.SystemColors.Control
        Me.lblOldCode.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblOldCode.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblOldCode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblOldCode.Location = New System.Drawing.Point(238, 70)
        Me.lblOldCode.Name = "lblOldCode"
        Me.lblOldCode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblOldCode.Size = New System.Drawing.Size(64, 22)
        Me.lblOldCode.TabIndex = 19
        Me.lblOldCode.Text = "Label8"
        Me.lblOldCode.Visible = False
        '
        'comCancel
        '
        Me.comCancel.BackColor = System.Drawing.SystemColors.Control
        Me.comCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.comCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comCancel.Image = CType(resources.GetObject("comCancel.Image"), System.Drawing.Image)
        Me.comCancel.Location = New System.Drawing.Point(343, 294)
        Me.comCancel.Name = "comCancel"
        Me.comCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comCancel.Size = New System.Drawing.Size(106, 43)
        Me.comCancel.TabIndex = 16
        Me.comCancel.TabStop = False
        Me.comCancel.Text = "キャンセル"
        Me.comCancel.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.comCancel.UseVisualStyleBackColor = False
        '
        'comClose
        '
        Me.comClose.BackColor = System.Drawing.SystemColors.Control
        Me.comClose.Cursor = System.Windows.Forms.Cursors.Default
        Me.comClose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comClose.Image = CType(resources.GetObject("comClose.Image"), System.Drawing.Image)
        Me.comClose.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.comClose.Location = New System.Drawing.Point(343, 364)
        Me.comClose.Name = "comClose"
        Me.comClose.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comClose.Size = New System.Drawing.Size(106, 43)
        Me.comClose.TabIndex = 15
        Me.comClose.TabStop = False
        Me.comClose.Text = "閉じる"
        Me.comClose.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.comClose.UseVisualStyleBackColor = False
        '
        'comEdit
        '
        Me.comEdit.BackColor = System.Drawing.SystemColors.Control
        Me.comEdit.Cursor = System.Windows.Forms.Cursors.Default
        Me.comEdit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comEdit.Location = New System.Drawing.Point(280, 378)
        Me.comEdit.Name = "comEdit"
        Me.comEdit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comEdit.Size = New System.Drawing.Size(50, 29)
        Me.comEdit.TabIndex = 14
        Me.comEdit.TabStop = False
        Me.comEdit.Text = "編   集"
        Me.comEdit.UseVisualStyleBackColor = False
        Me.comEdit.Visible = False
        '
        'comEntery
        '
        Me.comEntery.BackColor = System.Drawing.SystemColors.Control
        Me.comEntery.Cursor = System.Windows.Forms.Cursors.Default
        Me.comEntery.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comEntery.Image = CType(resources.GetObject("comEntery.Image"), System.Drawing.Image)
        Me.comEntery.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.comEntery.Location = New System.Drawing.Point(119, 294)
        Me.comEntery.Name = "comEntery"
        Me.comEntery.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comEntery.Size = New System.Drawing.Size(106, 43)
        Me.comEntery.TabIndex = 6
        Me.comEntery.Text = "登   録"
        Me.comEntery.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.comEntery.UseVisualStyleBackColor = False
        '
        'comAddNew
        '
        Me.comAddNew.BackColor = System.Drawing.SystemColors.Control
        Me.comAddNew.Cursor = System.Windows.Forms.Cursors.Default
        Me.comAddNew.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comAddNew.Image = CType(resources.GetObject("comAddNew.Image"), System.Drawing.Image)
        Me.comAddNew.Location = New System.Drawing.Point(7, 294)
        Me.comAddNew.Name = "comAddNew"
        Me.comAddNew.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comAddNew.Size = New System.Drawing.Size(106, 43)
        Me.comAddNew.TabIndex = 13
        Me.comAddNew.TabStop = False
        Me.comAddNew.Text = "新   規"
        Me.comAddNew.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.comAddNew.UseVisualStyleBackColor = False
        '
        'comDelete
        '
        Me.comDelete.BackColor = System.Drawing.SystemColors.Control
        Me.comDelete.Cursor = System.Windows.Forms.Cursors.Default
        Me.comDelete.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comDelete.Image = CType(resources.GetObject("comDelete.Image"), System.Drawing.Image)
        Me.comDelete.Location = New System.Drawing.Point(231, 294)
        Me.comDelete.Name = "comDelete"
        Me.comDelete.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comDelete.Size = New System.Drawing.Size(106, 43)
        Me.comDelete.TabIndex = 12
        Me.comDelete.TabStop = False
        Me.comDelete.Text = "削   除"
        Me.comDelete.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.comDelete.UseVisualStyleBackColor = False
        '
        'comPrint
        '
        Me.comPrint.BackColor = System.Drawing.SystemColors.Control
        Me.comPrint.Cursor = System.Windows.Forms.Cursors.Default
        Me.comPrint.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comPrint.Image = CType(resources.GetObject("comPrint.Image"), System.Drawing.Image)
        Me.comPrint.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.comPrint.Location = New System.Drawing.Point(7, 364)
        Me.comPrint.Name = "comPrint"
        Me.comPrint.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comPrint.Size = New System.Drawing.Size(106, 43)
        Me.comPrint.TabIndex = 11
        Me.comPrint.Text = "印　刷"
        Me.comPrint.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.comPrint.UseVisualStyleBackColor = False
        '
        'comAddChild
        '
        Me.comAddChild.BackColor = System.Drawing.SystemColors.Control
        Me.comAddChild.Cursor = System.Windows.Forms.Cursors.Default
        Me.comAddChild.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comAddChild.Image = CType(resources.GetObject("comAddChild.Image"), System.Drawing.Image)
        Me.comAddChild.Location = New System.Drawing.Point(126, 62)
        Me.comAddChild.Name = "comAddChild"
        Me.comAddChild.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comAddChild.Size = New System.Drawing.Size(106, 43)
        Me.comAddChild.TabIndex = 10
        Me.comAddChild.Text = "補助科目追加"
        Me.comAddChild.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.comAddChild.UseVisualStyleBackColor = False
        '
        '_comUpDown_0
        '
        Me._comUpDown_0.BackColor = System.Drawing.SystemColors.Control
        Me._comUpDown_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._comUpDown_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._comUpDown_0.Image = CType(resources.GetObject("_comUpDown_0.Image"), System.Drawing.Image)
        Me.comUpDown.SetIndex(Me._comUpDown_0, CType(0, Short))
        Me._comUpDown_0.Location = New System.Drawing.Point(14, 13)
        Me._comUpDown_0.Name = "_comUpDown_0"
        Me._comUpDown_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._comUpDown_0.Size = New System.Drawing.Size(106, 43)
        Me._comUpDown_0.TabIndex = 9
        Me._comUpDown_0.Text = "上移動"
        Me._comUpDown_0.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me._comUpDown_0.UseVisualStyleBackColor = False
        '
        '_comUpDown_1
        '
        Me._comUpDown_1.BackColor = System.Drawing.SystemColors.Control
        Me._comUpDown_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._comUpDown_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._comUpDown_1.Image = CType(resources.GetObject("_comUpDown_1.Image"), System.Drawing.Image)
        Me.comUpDown.SetIndex(Me._comUpDown_1, CType(1, Short))
        Me._comUpDown_1.Location = New System.Drawing.Point(14, 62)
        Me._comUpDown_1.Name = "_comUpDown_1"
        Me._comUpDown_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._comUpDown_1.Size = New System.Drawing.Size(106, 43)
        Me._comUpDown_1.TabIndex = 8
        Me._comUpDown_1.Text = "下移動"
        Me._comUpDown_1.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me._comUpDown_1.UseVisualStyleBackColor = False
        '
        'MSFlexGrid1
        '
        Me.MSFlexGrid1.Location = New System.Drawing.Point(7, 7)
        Me.MSFlexGrid1.Name = "MSFlexGrid1"
        Me.MSFlexGrid1.OcxState = CType(resources.GetObject("MSFlexGrid1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.MSFlexGrid1.Size = New System.Drawing.Size(260, 540)
        Me.MSFlexGrid1.Rows = 4
        Me.MSFlexGrid1.Cols = 5
        Me.MSFlexGrid1.TabIndex = 0
        '
        'frmMas_Kamoku
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(848, 564)
        Me.ControlBox = False
        Me.Controls.Add(Me.Frame3)
        Me.Controls.Add(Me.Frame2)
        Me.Controls.Add(Me.MSFlexGrid1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMas_Kamoku"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "科目設定"
        Me.Frame3.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.Image1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Frame2.ResumeLayout(False)
        Me.Frame1.ResumeLayout(False)
        Me.Frame1.PerformLayout()
        CType(Me.comUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MSFlexGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents Label7 As System.Windows.Forms.Label
    Public WithEvents Label8 As System.Windows.Forms.Label
    Public WithEvents Label9 As System.Windows.Forms.Label
    Public WithEvents MSFlexGrid1 As AxMSFlexGridLib.AxMSFlexGrid
#End Region
End Class
