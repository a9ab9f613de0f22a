''' <summary>
''' Helpers for Windows Forms controls. One builds a single string, depth-first through nested
''' containers, from each text box's and combo box's text and each radio button's and check box's
''' Checked state. The other two set a control's background color when it gains and loses focus.
''' </summary>
Module ModuleControl
    ''コントロール
    Public Function GetControlText(ByVal top As System.Windows.Forms.Control) As String
        Dim ctrl As System.Windows.Forms.Control
        Dim str As String = ""
        For Each ctrl In top.Controls
            If TypeOf ctrl Is System.Windows.Forms.TextBox Then
                str += ctrl.Text
            ElseIf TypeOf ctrl Is System.Windows.Forms.ComboBox Then
                str += ctrl.Text
            ElseIf TypeOf ctrl Is System.Windows.Forms.RadioButton Then
                str += CStr(CType(ctrl, System.Windows.Forms.RadioButton).Checked)

            ElseIf TypeOf ctrl Is System.Windows.Forms.CheckBox Then
                str += CStr(CType(ctrl, System.Windows.Forms.CheckBox).Checked)
            Else
                ' Any other control, such as a panel or label, contributes only what its children
                ' yield, never its own Text.
                str += GetControlText(ctrl)
            End If
        Next
        Return str
    End Function
    ''フォーカス取得時の背景色
    Public Sub SetFocusColor(ByVal ctrl As System.Windows.Forms.Control)
        ctrl.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFD9D9)
    End Sub
    ''フォーカス喪失時の背景色
    Public Sub SetLostColor(ByVal ctrl As System.Windows.Forms.Control)
        ctrl.BackColor = System.Drawing.SystemColors.Window
    End Sub
End Module
