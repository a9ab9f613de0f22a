' Links one account, chosen by the caller, to a fixed code and an account code from a separate
' financial database, and saves that link. The caller passes the account code, accounting
' category, financial connection and category ID through SetOpenMode, may preset KoteiCode and
' KamokuCode, and then shows the form. Load uses those values to fill the name label and both text
' boxes. Leaving the fixed-code box looks up the matching account code in the financial database.
' The register button writes both codes into M_区分情報 and returns OK, while the close button and Esc
' return Cancel.
Option Strict Off
Option Explicit On
Imports ADODB
Imports VB = Microsoft.VisualBasic
Imports System.Text
Friend Class frmMas_KisyuZan_Sub
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Account code supplied through SetOpenMode; it is the key for both the name lookup and the
	''' saved row.
	''' </summary>
	Dim TargetCode As Integer   '対象コード
	
	'==========================================================================================
	'内部変数
	Private _KoteiCode As Integer
	Private _KamokuCode As Integer
	Private KeiriCode As Integer
    ''' <summary>
    ''' Financial database connection; the fixed-code lookup runs only when this is set and
    ''' ZaimuKeiriKubunID, which stays -1 until SetOpenMode supplies a value, is above 0.
    ''' </summary>
    Private DB_Zaimu As ADODB.Connection    '財務DB接続

    '経理区分ID
    Private ZaimuKeiriKubunID As Integer = -1

    'プロパティプロシージャ（固定コード）
    Public Property KoteiCode() As Integer
        Get
            ' Re-reads the text box on every call, so after the dialog closes it returns what the
            ' user typed; blank or non-numeric text gives 0, and because the key filter lets a
            ' period through, CInt rounds "12.6" to 13.
            If IsNumeric(Me.txtZaimuKoteiCode.Text) = True Then
                _KoteiCode = CInt(Me.txtZaimuKoteiCode.Text)
            Else
                _KoteiCode = 0
            End If

            Return _KoteiCode
        End Get
        Set(ByVal value As Integer)
            _KoteiCode = value
        End Set
    End Property

    'プロパティプロシージャ（科目コード）
    Public Property KamokuCode() As Integer
        Get
            ' Same rule as KoteiCode: blank or non-numeric text reads back as 0.
            If IsNumeric(Me.TextBoxKamokuCode.Text) = True Then
                _KamokuCode = CInt(Me.TextBoxKamokuCode.Text)
            Else
                _KamokuCode = 0
            End If

            Return _KamokuCode
        End Get
        Set(ByVal value As Integer)
            _KamokuCode = value
        End Set
    End Property

	Private Sub comClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comClose.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' Call this before showing the form, because Load queries with TargetCode straight away;
    ''' KeiriCode narrows the saved row and the last two arguments enable the fixed-code lookup.
    ''' </summary>
    Public Sub SetOpenMode(ByVal ViewCode As Integer, ByVal Com_KeiriCode As Integer, ByVal Zaimu As ADODB.Connection, ByVal KeiriKubunID As Integer)
        TargetCode = ViewCode
        KeiriCode = Com_KeiriCode
        Me.DB_Zaimu = Zaimu
        Me.ZaimuKeiriKubunID = KeiriKubunID
    End Sub

    Private Sub comEntery_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comEntery.Click
        '登録ボタンがクリックされた

        Dim ZaimuKoteiCode As Integer
            ' Blank or non-numeric entries are saved as 0, the same value DispData displays as an
            ' empty box.
            ZaimuKoteiCode = If(IsNumeric(txtZaimuKoteiCode.Text), CInt(txtZaimuKoteiCode.Text), 0)
            Dim ZaimuKamokuCode As Integer
            ZaimuKamokuCode = If(IsNumeric(TextBoxKamokuCode.Text), CInt(TextBoxKamokuCode.Text), 0)

        Dim RS As ADODB.Recordset
        Dim SQL As New System.Text.StringBuilder()
        SQL.AppendLine("SELECT")
        SQL.AppendLine("  *")
        SQL.AppendLine("FROM")
        SQL.AppendLine("  M_区分情報")
        SQL.AppendLine("WHERE")
        SQL.AppendLine("  科目Code = " & TargetCode.ToString)
        SQL.AppendLine("  AND 経理区分 = " & KeiriCode.ToString)

        ' A pessimistic lock lets the found row be edited in place; the pair 科目Code and 経理区分
        ' identifies the row.
        RS = New ADODB.Recordset
        RS.Open(SQL.ToString, DB, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockPessimistic)
        Try
            ' If a row exists, only the two financial codes change; otherwise a new row is added
            ' with both key columns, so a later save for the same pair finds and updates it.
            If RS.EOF = False Then
                    RS.Fields("財務コード").Value = ZaimuKoteiCode
                    RS.Fields("財務科目コード").Value = ZaimuKamokuCode

                RS.Update()
            Else
                RS.AddNew()
                RS.Fields("科目Code").Value = TargetCode
                RS.Fields("経理区分").Value = KeiriCode
                    RS.Fields("財務コード").Value = ZaimuKoteiCode
                    RS.Fields("財務科目コード").Value = ZaimuKamokuCode


                RS.Update()
            End If
        Finally
            ' Finally closes the recordset even when Update throws; the exception still
            ' propagates, so DialogResult is not set and the form stays open.
            RS.Close()
            RS = Nothing
        End Try

        ' Setting DialogResult on a modal form closes it; the caller can then read KoteiCode and
        ' KamokuCode.
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub frmMas_KisyuZan_Sub_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
        ' 27 is Escape; setting the key to 0 and marking it handled keeps it from reaching the
        ' focused control.
        If KeyAscii = 27 Then
            KeyAscii = 0
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub frmMas_KisyuZan_Sub_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        txtZaimuKoteiCode.Text = ""
        TextBoxKamokuCode.Text = ""

        ' Relies on TargetCode and the backing fields already being set by SetOpenMode and the
        ' property setters.
        Call DispData()

        Call CenteringForm(Me)
    End Sub

    Private Sub DispData()
        Dim Mas_Name As String = ""

        Dim RS As New ADODB.Recordset
        Dim SQL As New System.Text.StringBuilder()
        SQL.AppendLine("SELECT")
        SQL.AppendLine("  *")
        SQL.AppendLine("FROM")
        SQL.AppendLine("  M_科目")
        SQL.AppendLine("WHERE")
        ' The name comes from the main connection, not DB_Zaimu; when no row matches, the label is
        ' left empty.
        SQL.AppendLine("  Code = " & TargetCode.ToString)

        RS.Open(SQL.ToString, DB, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
        Try
            If RS.EOF = False Then
                Mas_Name = RS.Fields("表示名称").Value.ToString
            End If
        Finally
            RS.Close()
            RS = Nothing
        End Try

        lblName.Text = Mas_Name

        ' A value of 0 means unset and shows an empty box, which matches the getters reading an
        ' empty box back as 0.
        If _KoteiCode <> 0 Then
            txtZaimuKoteiCode.Text = _KoteiCode.ToString
        Else
            txtZaimuKoteiCode.Text = ""
        End If

        If _KamokuCode <> 0 Then
            TextBoxKamokuCode.Text = _KamokuCode.ToString
        Else
            TextBoxKamokuCode.Text = ""
        End If
    End Sub

    Private Sub txtZaimuCode_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtZaimuKoteiCode.Enter
        With txtZaimuKoteiCode
            ' Selecting the whole text means the first typed digit replaces the existing code.
            .SelectionStart = 0
            .SelectionLength = Len(.Text)
        End With
        Call SetFocusColor(eventSender)
    End Sub

    Private Sub txtZaimuCode_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtZaimuKoteiCode.KeyPress
        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)

        ' Enter moves focus to the next control; KeyAscii is then 0, which also fails the filter
        ' below, so the Enter key is swallowed.
        If KeyAscii = 13 Then
            SendKeys.Send("{Tab}")
            KeyAscii = 0
        End If

        ' Any other key is discarded; for example, the letter a (97) becomes 0 and is marked
        ' handled.
        If (48 <= KeyAscii And KeyAscii <= 57) Or KeyAscii = 8 Or KeyAscii = 46 Then
            '48～57    : 0 ～ 9
            '8         : BackSpace
            '46        : ピリオド

        Else
            KeyAscii = 0
        End If
        eventArgs.KeyChar = Chr(KeyAscii)

        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub frmMas_KisyuZan_Sub_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
        '表示後にフォーカス設定しないとフォーカスが入らない
        Me.txtZaimuKoteiCode.Focus()
    End Sub

    Private Sub txtZaimuKoteiCode_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtZaimuKoteiCode.Leave
        ' Restores the colour that SetFocusColor changed on entry.
        Call SetLostColor(sender)
    End Sub

    Private Sub TextBoxKamokuCode_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxKamokuCode.Enter
        With TextBoxKamokuCode
            .SelectionStart = 0
            .SelectionLength = Len(.Text)
        End With
        Call SetFocusColor(sender)
    End Sub

    Private Sub TextBoxKamokuCode_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxKamokuCode.KeyPress
        ' Same filter as the fixed-code box: Enter becomes Tab, and only digits, backspace and a
        ' period get through.
        Dim KeyAscii As Integer = Asc(e.KeyChar)

        If KeyAscii = 13 Then
            SendKeys.Send("{Tab}")
            KeyAscii = 0
        End If

        If (48 <= KeyAscii And KeyAscii <= 57) Or KeyAscii = 8 Or KeyAscii = 46 Then
            '48～57    : 0 ～ 9
            '8         : BackSpace
            '46        : ピリオド

        Else
            KeyAscii = 0
        End If
        e.KeyChar = Chr(KeyAscii)

        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub TextBoxKamokuCode_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxKamokuCode.Leave
        Call SetLostColor(sender)
    End Sub

    '財務固定コードに値が入力されたら、経理科目（科目コード）を設定する
    Private Sub txtZaimuKoteiCode_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtZaimuKoteiCode.Validated
        Dim C As TextBox = sender
        Dim Code As Integer
        Dim RS As ADODB.Recordset
        ' Non-numeric or blank text skips the lookup and leaves the account-code box unchanged.
        If IsNumeric(C.Text) Then
            Code = CInt(C.Text)
            ' Example: with category ID 3 and fixed code 105, rows in M_科目 with 事業区分 = 3 and 固定コード
            ' = 105 are selected, and the first row's 科目コード replaces the account-code box; with no
            ' match, the box keeps its text.
            If Me.DB_Zaimu IsNot Nothing AndAlso ZaimuKeiriKubunID > 0 Then
                Dim SQL As New System.Text.StringBuilder()
                SQL.AppendLine("SELECT")
                SQL.AppendLine("  固定コード,")
                SQL.AppendLine("  科目コード,")
                SQL.AppendLine("  科目名")
                SQL.AppendLine("FROM")
                SQL.AppendLine("  M_科目")
                SQL.AppendLine("WHERE")
                SQL.AppendLine("  事業区分 = " & ZaimuKeiriKubunID.ToString())
                SQL.AppendLine("  AND 固定コード = " & Code.ToString())
                RS = New ADODB.Recordset
                RS.Open(SQL.ToString(), Me.DB_Zaimu, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                Try
                    If RS.EOF = False Then
                        Me.TextBoxKamokuCode.Text = RS.Fields("科目コード").Value.ToString()
                    End If
                Finally
                    RS.Close()
                    RS = Nothing
                End Try
            End If
        End If
    End Sub
End Class
