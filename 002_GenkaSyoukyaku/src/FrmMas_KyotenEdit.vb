''' <summary>
''' Modal dialog for entering one base name: the property passes the name in and out through the
''' text box, the register button closes with OK only when the box is not empty, and pressing Enter
''' in the box takes the same path as clicking that button.
''' </summary>
Public Class FrmMas_KyotenEdit

    '----------------------- プロパティー定義 -------------------
    Public Property KyotenName() As String
        Get
            Return TextBoxKyotenName.Text
        End Get
        Set(ByVal Value As String)
            TextBoxKyotenName.Text = Value
        End Set
    End Property

    Private Sub comCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub comEntery_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comEntery.Click

        If TextBoxKyotenName.Text <> "" Then
            ' Setting DialogResult closes a dialog shown with ShowDialog, so an empty name keeps
            ' it open after the message.
            Me.DialogResult = Windows.Forms.DialogResult.OK
        Else
            System.Windows.Forms.MessageBox.Show(Me, "拠点名を入力してください。", Me.Text, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub TextBoxKyotenName_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxKyotenName.KeyPress
        '最大入力文字数の設定
        If ClassShare.IsMaxLength(CType(sender, System.Windows.Forms.TextBox), e.KeyChar) = Chr(0) Then
            ' A Chr(0) result from the shared length check discards the keystroke.
            e.Handled = True
        ElseIf e.KeyChar = Chr(13) Then
            ' Enter is swallowed so it adds nothing to the text.
            e.Handled = True
            comEntery.PerformClick()
        End If
    End Sub

    Private Sub TextBoxKyotenName_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxKyotenName.Enter
        Call SetFocusColor(sender)  '//フォーカス取得時
    End Sub

    ''' <summary>
    ''' Paired with the Enter handler, so the box's color is reset whenever focus leaves it.
    ''' </summary>
    Private Sub TextBoxKyotenName_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxKyotenName.Leave
        Call SetLostColor(sender) '//フォーカス喪失時
    End Sub

End Class
