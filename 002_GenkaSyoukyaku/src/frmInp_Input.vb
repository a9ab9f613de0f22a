' Declares the designer-built half of an input form: its line shapes, text boxes, labels, check
' boxes, buttons, tree view, timer and image list, plus private fields that hold per-form state.
' The constructor runs InitializeComponent before anything else. Dispose releases the shared
' component container only on an explicit dispose, then always hands off to the base Form.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInp_Input
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every WithEvents control field stays Nothing until InitializeComponent assigns it, so this
    ''' call has to come first in the constructor.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Disposing is True only on an explicit Dispose call; on the finalizer path it is False,
        ' and managed objects such as the container are left alone.
        If Disposing Then
            ' components can be Nothing, and this check keeps Dispose from throwing in that case.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' Runs whatever Disposing is, so the Form's own window handle and child controls are
        ' always released.
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' These line-shape fields are Public while most of the other controls are Friend, so code
    ''' outside the assembly can reach them.
    ''' </summary>
    Public WithEvents Line4 As Microsoft.VisualBasic.PowerPacks.LineShape
    Public WithEvents Line3 As Microsoft.VisualBasic.PowerPacks.LineShape
    Public WithEvents Line2 As Microsoft.VisualBasic.PowerPacks.LineShape
    Public WithEvents Line1 As Microsoft.VisualBasic.PowerPacks.LineShape
    Public WithEvents ShapeContainer2 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Public WithEvents ShapeContainer1 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    ''' <summary>
    ''' WithEvents lets methods in this class bind to these controls' events with Handles clauses.
    ''' </summary>
    Friend WithEvents cmbUnit As System.Windows.Forms.ComboBox
    Friend WithEvents txtGetPrice As System.Windows.Forms.TextBox
    Friend WithEvents chkManualSet As System.Windows.Forms.CheckBox
    Friend WithEvents txtHojyoSyoukyaku As System.Windows.Forms.TextBox
    Friend WithEvents txtSyoukyaku As System.Windows.Forms.TextBox
    Friend WithEvents txtKisyuZan As System.Windows.Forms.TextBox
    Friend WithEvents txtPrice As System.Windows.Forms.TextBox
    Friend WithEvents txtQty As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents lblHojyoKisyuZan As System.Windows.Forms.Label
    Friend WithEvents LabelToukiSyoukyakuHojokin As System.Windows.Forms.Label
    Friend WithEvents LabelToukiSyoukyaku As System.Windows.Forms.Label
    Friend WithEvents lblKisyuZan As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Frame2 As System.Windows.Forms.GroupBox
    Friend WithEvents lblMode As System.Windows.Forms.Label
    ''' <summary>
    ''' A Windows Forms timer raises Tick on the UI thread, so its handler can touch the controls
    ''' directly.
    ''' </summary>
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents comClose As System.Windows.Forms.Button
    Friend WithEvents comDelete As System.Windows.Forms.Button
    Friend WithEvents comEntery As System.Windows.Forms.Button
    Friend WithEvents comCancel As System.Windows.Forms.Button
    Friend WithEvents TreeView1 As System.Windows.Forms.TreeView
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblMethod As System.Windows.Forms.Label
    Friend WithEvents TextBoxHojoSyoukyakuMonth As System.Windows.Forms.Label
    Friend WithEvents TextBoxSyoukyakuMonth As System.Windows.Forms.Label
    Friend WithEvents TextBoxHojoSyoukyakuYear As System.Windows.Forms.Label
    Friend WithEvents TextBoxSyoukyakuYear As System.Windows.Forms.Label
    Friend WithEvents CheckBoxZanzon As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxKyumin As System.Windows.Forms.CheckBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents txtKyouyouDay As System.Windows.Forms.TextBox
    Friend WithEvents txtKyouyouMonth As System.Windows.Forms.TextBox
    Friend WithEvents txtKyouyouYear As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents lblInputMsg_1 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label

    ''' <summary>
    ''' Class-level Dim fields are Private to the form, and each one starts at its type's default
    ''' until code assigns it.
    ''' </summary>
    Dim OpenMode As enumOpenMode

    Dim ND As TreeNode              '選択中の資産ノード
    Dim NodeText As String          '選択資産の コード+名称
    ''' <summary>
    ''' Holds 0 until an asset is chosen.
    ''' </summary>
    Dim TargetCode As Integer       '選択資産の 資産Ｉｄ

    Dim FormLoadNow As Boolean      '初期処理中
    Dim ChangeType As Integer       '変更タイプ
    Dim InitData As String          '入力画面の初期値を取得（変更チェック用）

    Dim JobaiZumi As Boolean

    Dim InputError As Boolean       'FMでの入力チェックエラーでTrue

    ''' <summary>
    ''' Setting False here matches the Boolean default.
    ''' </summary>
    Dim SaveSyoukyaku As Boolean = False              '起動時の値保存
    ''' <summary>
    ''' Created with the form, so this list is never Nothing. Its ArrayList elements are untyped and
    ''' need a cast when read.
    ''' </summary>
    Dim SaveShisanCodeList As New ArrayList 'この資産に対する他資産のレート保存
    Dim ToukiSyoukyakuError As Boolean = False        '当期償却額入力エラーでTrue

    ''' <summary>
    ''' Stays Nothing until it is assigned, so any call through it must check for Nothing first.
    ''' </summary>
    Dim FormShisanList As frmInp_List = Nothing     '親画面への参照保存

End Class
