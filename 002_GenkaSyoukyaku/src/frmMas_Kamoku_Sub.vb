' Adds one sub-account row to the M_科目 table under a given summary account. The caller must call
' SetOpenMode before showing the form, because Load and the entry handler read the fields it
' fills. On entry, the name code is taken as the highest 名称コード under the summary code plus one.
' The row's Code comes from GetMyCode, which searches the 99 numbers after the summary code. A
' DialogResult of OK tells the caller a row was written, and Cancel tells it nothing was.
Imports ADODB

Friend Class frmMas_Kamoku_Sub
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' These four fields hold the context copied in by SetOpenMode and are only read afterwards.
    ''' </summary>
    Private TotalCode As Integer        '集計コード
    Private ShisanCode As Integer        '資産コード
    Private TotalName As String         '集計科目名
    Private SyoukyakuType As Integer
    '償却種類
    '****************************************
    '　終了
    '****************************************
    'UPGRADE_WARNING: イベント comClose.Click は、フォームが初期化されるタイミングで発生します。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88268558-EA31-4FEA-8ED1-5F4B6D0D3depue"' をクリックしてください。
    Private Sub comClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub

    '****************************************
    '　オープンモード設定
    '****************************************
    Public Sub SetOpenMode(ByVal com_TotalCode As Integer, ByRef com_ShisanCode As Integer, ByRef com_SyoukyakuType As Integer, ByVal com_TotalName As String)

        ' Only copies values into the fields; the ByRef parameters are never written back to the
        ' caller's variables.
        TotalCode = com_TotalCode
        ShisanCode = com_ShisanCode
        TotalName = com_TotalName
        SyoukyakuType = com_SyoukyakuType

    End Sub

    '****************************************
    '　登録
    '****************************************
    'UPGRADE_WARNING: イベント comEntery.Click は、フォームが初期化されるタイミングで発生します。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88268558-EA31-4FEA-8ED1-5F4B6D0D3depue"' をクリックしてください。
    Private Sub comEntery_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comEntery.Click

        ' A blank or whitespace-only name is rejected, and DialogResult stays unset, so the dialog
        ' remains open for another try.
        If Trim(Me.txtKamokuName.Text) = "" Then
            MsgBox("補助科目名を入力してください。", MsgBoxStyle.Critical, Me.Text)

            Me.txtKamokuName.Focus()

        Else
            Dim HojyoCode As Integer
            Dim Rs As Recordset
            Dim sql As New System.Text.StringBuilder

            sql.AppendLine("SELECT")
            sql.AppendLine("  MAX(M_科目.名称コード) AS 名称コードの最大")
            sql.AppendLine("FROM")
            sql.AppendLine("  M_科目")
            sql.AppendLine("WHERE")
            ' The maximum covers only rows under this summary account, so name codes are numbered
            ' separately for each summary code.
            sql.AppendLine("  集計先コード = " & TotalCode.ToString())

            Rs = New Recordset
            Rs.Open(sql.ToString(), DB, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)

            Try
                If Not Rs.EOF Then
                    ' MAX returns NULL when no row matches, which gives 0 + 1 = 1. If the highest
                    ' existing name code is 3, the new one is 4.
                    HojyoCode = If(IsDBNull(Rs.Fields("名称コードの最大").Value), 0, CInt(Rs.Fields("名称コードの最大").Value)) + 1
                Else
                    HojyoCode = 1
                End If
            Finally
                Rs.Close()
                Rs = Nothing
            End Try

            sql = New System.Text.StringBuilder

            sql.AppendLine("SELECT")
            sql.AppendLine("  *")
            sql.AppendLine("FROM")
            sql.AppendLine("  M_科目")

            Rs = New Recordset
            ' The whole table is opened with a pessimistic lock so that AddNew and Update can
            ' append through this recordset.
            Rs.Open(sql.ToString, DB, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockPessimistic)

            Try

                ' An empty table skips the insert, yet DialogResult is still set to OK further
                ' down.
                If Not Rs.EOF Then

                    ' The Code comes from a separate query, so it is the first free slot after
                    ' this summary account's code, not the next number after the highest one.
                    ' 0 means all 99 codes after it are taken, and nothing is stored.
                    Dim MyCode As Integer = GetMyCode(TotalCode)
                    If MyCode = 0 Then
                        MsgBox("補助科目のコードに空きがありません。", MsgBoxStyle.Critical, Me.Text)
                        ' Finally still closes the recordset here, and DialogResult is left unset,
                        ' so the form stays open.
                        Exit Sub
                    End If

                    Rs.AddNew()

                    Rs.Fields("Code").Value = MyCode
                    Rs.Fields("資産コード").Value = ShisanCode
                    Rs.Fields("区分").Value = 2
                    Rs.Fields("名称コード").Value = HojyoCode
                    Rs.Fields("表示名称").Value = Trim(txtKamokuName.Text)
                    Rs.Fields("集計先コード").Value = TotalCode
                    Rs.Fields("使用").Value = True
                    Rs.Fields("償却種類").Value = SyoukyakuType

                    ' Update writes the new row to the table before the Finally block closes the
                    ' recordset.
                    Rs.Update() '更新

                End If
            Finally
                Rs.Close()
                Rs = Nothing
            End Try
            ' Setting DialogResult on a modally shown form closes it and returns OK to the caller.
            Me.DialogResult = System.Windows.Forms.DialogResult.OK

        End If

    End Sub

    '************************************************************
    'その集計科目に登録されている科目中で、次の空きコードを調べて返す
    '************************************************************
    Private Function GetMyCode(ByRef TotalCode As Integer) As Integer

        ' Returns the first unused Code from TotalCode+1 to TotalCode+99, or 0 if none is found.
        Dim i As Integer

        Dim MyCode As Integer
        MyCode = TotalCode

        Dim Rs As Recordset
        Dim sql As New System.Text.StringBuilder

        sql.AppendLine("SELECT")
        sql.AppendLine("  *")
        sql.AppendLine("FROM")
        sql.AppendLine("  M_科目")

        GetMyCode = 0
        Rs = New Recordset
        Rs.Open(sql.ToString, DB, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)

        Try

            ' On an empty table the loop is skipped and 0 is returned, even though every code
            ' would be free.
            If Not Rs.EOF Then

                For i = 1 To 99

                    ' The filter keeps only rows whose Code equals the candidate, so EOF means the
                    ' number is unused. For example, with TotalCode 100 and Codes 101 and 102
                    ' already taken, the loop stops at i = 3 and returns 103.
                    Rs.Filter = "Code = " & MyCode + i
                    If Rs.EOF Then

                        GetMyCode = MyCode + i
                        Exit For

                    End If
                Next i
            End If
        Finally

            Rs.Close()
            Rs = Nothing
        End Try

    End Function

    '****************************************
    '　フォームロード
    '****************************************
    'UPGRADE_WARNING: イベント frmMas_Kamoku_Sub_Load は、フォームが初期化されるタイミングで発生します。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88268558-EA31-4FEA-8ED1-5F4B6D0D3depue"' をクリックしてください。
    Private Sub frmMas_Kamoku_Sub_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        txtKamokuName.Text = ""
        ' Shows the summary account name passed to SetOpenMode, so SetOpenMode has to run before
        ' the form loads.
        lblTotalName.Text = TotalName

        CenteringForm(Me)

    End Sub

    '****************************************
    '　キーPress
    '****************************************
    'UPGRADE_WARNING: イベント txtKamokuName.KeyPress は、フォームが初期化されるタイミングで発生します。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88268558-EA31-4FEA-8ED1-5F4B6D0D3depue"' をクリックしてください。
    Private Sub txtKamokuName_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtKamokuName.KeyPress

        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
        Dim cp_obj As TextBox
        cp_obj = eventSender

        ' Enter is turned into a Tab keystroke, which moves focus to the next control, and the
        ' Enter key itself is discarded.
        If KeyAscii = 13 Then
            System.Windows.Forms.SendKeys.Send("{Tab}")
            KeyAscii = 0
        ElseIf ClassShare.IsMaxLength(cp_obj, eventArgs.KeyChar) = vbNullChar Then
            '最大バイト数を超えていればキーを受け付けない
            KeyAscii = 0
        End If
        ' Writing back Chr(0) and setting Handled to True stops a rejected key from reaching the
        ' text box.
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If

    End Sub

    Private Sub comCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comCancel.Click
        ' Cancel closes the dialog without writing anything to the table.
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub
End Class
