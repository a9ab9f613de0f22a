' Keeps, for each account item shown in a grid, the financial-system fixed code and account code
' stored in M_区分情報, and loads opening balances from a separate Jet database file. Disp_Grid fills
' the grid through STD_Disp_Grid and overlays columns 4 and 5 with the division-0 codes.
' Double-clicking a row, or pressing Enter on it, opens frmMas_KisyuZan_Sub to change those codes
' on screen. comCopy_Click pushes grid column 4 into every other division, and
' comGetKisyuZan_Click matches each row's fixed code and division against M_科目金額 to rewrite 期首残高.
' comPrint_Click rebuilds the RPT_管理台帳 work table, which Kamoku_XLSPrint then renders into a paged
' report preview.
Option Strict Off
Option Explicit On
Imports ADODB
Imports System.Text
Imports System.IO
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Friend Class frmMas_KisyuZan
    Inherits System.Windows.Forms.Form

    Dim Row_i As Integer
    Dim SendRidCode As Integer
    ''' <summary>
    ''' Indexed by 科目Code, so codes must lie in 0–9999. comCopy_Click fills it from grid column 4
    ''' and then reads it back for each target row.
    ''' </summary>
    Dim CodeCopyBuff(9999) As Integer ''財産区分のコピーバッファー

    ''' <summary>
    ''' Opened at Load only when ConnectZaimu is set and the file exists. It is lent to
    ''' frmMas_KisyuZan_Sub on double-click and closed in FormClosed. comGetKisyuZan_Click opens its
    ''' own separate connection instead.
    ''' </summary>
    Private DB_Zaimu As ADODB.Connection
    ''' <summary>
    ''' Stays -1 until Load reads the lowest Code from M_施設経理区分. A failed or empty read leaves -1,
    ''' and that value is passed to the sub dialog as is.
    ''' </summary>
    Private ZaimuKeiriKubunID As Integer = -1

    Private Sub cmbKeirikubun_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbKeirikubun.SelectedIndexChanged
        With cmbKeirikubun
            ' BusinessType is the division chosen here.
            BusinessType = VB6.GetItemData(cmbKeirikubun, .SelectedIndex)
        End With
        ' Disp_Grid reads division 0 whichever item is chosen, so this call redraws the same
        ' codes. The cursor then goes to row 1, column 1.
        Disp_Grid()
        MSFlexGrid1.Row = 1
        MSFlexGrid1.Col = 1
    End Sub

    Private Sub cmbKeirikubun_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbKeirikubun.Leave
        With cmbKeirikubun
            ' Typed numeric text is turned into a list selection by GetListIndex. Non-numeric text
            ' is left as typed.
            If IsNumeric(.Text) Then
                .SelectedIndex = GetListIndex(cmbKeirikubun, CShort(Trim(.Text)))
            End If
        End With
    End Sub

    Private Sub comClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comClose.Click
        Me.Close()
    End Sub

    Private Sub comCopy_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comCopy.Click
        Dim mresult As MsgBoxResult

        ''確認
        Dim RowCount As Integer
        ' A Yes/No prompt. Answering No leaves all data untouched.
        mresult = MsgBox("「" & cmbKeirikubun.Text & "」を元に、全ての経理区分に「財務コード」をコピーしますか？", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.Critical, "期首残高登録")
        If mresult = MsgBoxResult.Yes Then
            ''情報取得
            With MSFlexGrid1
                ' Rows with an empty code in column 0 are skipped. A blank column 4 becomes 0, so
                ' that item's 財務コード is cleared in the targets. Example: a row with code 120 and
                ' column 4 "35" sets CodeCopyBuff(120) = 35.
                For RowCount = 1 To .Rows - 1
                    If .get_TextMatrix(RowCount, 0) <> "" Then
                        ' This reads the grid text, so codes set through the double-click dialog
                        ' are copied as they appear on screen.
                        Me.CodeCopyBuff(.get_TextMatrix(RowCount, 0)) = IIf(.get_TextMatrix(RowCount, 4) = "", 0, .get_TextMatrix(RowCount, 4))
                    End If
                Next
            End With

            Dim sb As New StringBuilder
            sb.AppendLine("SELECT")
            sb.AppendLine("  *")
            sb.AppendLine("FROM")
            sb.AppendLine("  M_区分情報")
            sb.AppendLine("WHERE")
            ' Every division except 0 is rewritten. The grid, the source, always holds division 0
            ' (Disp_Grid), which is left unchanged.
            sb.AppendLine("  経理区分 <> 0")

            Dim Rs As New ADODB.Recordset
            ' A keyset cursor with pessimistic locking lets each row be updated in place while the
            ' loop walks it.
            Rs.Open(sb.ToString, DB, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockPessimistic)
            Try
                If Rs.EOF = False Then
                    With Me.ProgressBar1
                        .Value = 0
                        .Minimum = 0
                        ' Going to the last row and back makes RecordCount the full row count
                        ' before it sizes the bar. The +1 keeps the final Value, raised once per
                        ' row, below Maximum.
                        Rs.MoveLast()
                        Rs.MoveFirst()
                        .Maximum = Rs.RecordCount + 1
                        Do
                            ''修正
                            Rs.Fields("財務コード").Value = CodeCopyBuff(Rs.Fields("科目Code").Value)
                            Rs.Update()

                            Rs.MoveNext()
                            .Value = .Value + 1
                        Loop Until Rs.EOF = True
                    End With
                End If
            Finally
                ' Closed in Finally so the locked recordset is released even if an update throws.
                ' The exception still leaves this handler.
                Rs.Close()
                Rs = Nothing
            End Try

            Me.ProgressBar1.Value = 0
            MsgBox("全ての経理区分に「財務コード」をコピーしました。", MsgBoxStyle.Information)
        End If
    End Sub

    ''''''''''''''''''''''''''''''''''''''''''''''''''
    ''  財務データより期首残高をコピー
    ''''''''''''''''''''''''''''''''''''''''''''''''''
    Private Sub comGetKisyuZan_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comGetKisyuZan.Click
        ''確認
        Dim mresult As MsgBoxResult
        ' This overwrites the 期首残高 of every row in every division, which is why it asks first.
        mresult = MsgBox("財務ソフトから期首残高を取得します。現在のデータに上書きされます。よろしいですか？", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.Critical, "期首残高登録")
        If mresult = MsgBoxResult.Yes Then

            ''財務データのチェック
            If Not File.Exists(ZaimuData) Then
                MsgBox("財務データが見つかりませんでした。財務データの場所を確認してください。" & vbNewLine & "期首残高の取得を中止します。", MsgBoxStyle.Critical, "期首残高登録")
                Exit Sub
            End If

            Try
                ''財務データ
                Dim DB_Zaimu As New ADODB.Connection
                DB_Zaimu.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ZaimuData, "", "", -1)

                ''期首残高データがあるかかチェック
                Dim sb As New StringBuilder
                sb.AppendLine("SELECT")
                sb.AppendLine("  *")
                sb.AppendLine("FROM")
                sb.AppendLine("  M_科目金額")
                Dim Rs1 As New ADODB.Recordset
                ' All of M_科目金額 is read once. Matching is then done per row with Filter instead of
                ' a new query.
                Rs1.Open(sb.ToString, DB_Zaimu, ADODB.CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
                Try
                    ' An empty M_科目金額 stops the whole operation before any balance is cleared.
                    If Rs1.EOF = False Then

                        ''期首残高データあり

                        ''現在データ
                        sb = New StringBuilder
                        sb.AppendLine("SELECT")
                        sb.AppendLine("  *")
                        sb.AppendLine("FROM")
                        sb.AppendLine("  M_区分情報")
                        sb.AppendLine("ORDER BY")
                        sb.AppendLine("  経理区分,")
                        sb.AppendLine("  科目Code")
                        Dim Rs As New ADODB.Recordset
                        ' Opens every division's rows, ordered by division and then code, for
                        ' in-place update.
                        Rs.Open(sb.ToString, DB, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockPessimistic)
                        Try
                            Rs.MoveLast()
                            Rs.MoveFirst()

                            With Me.ProgressBar1
                                .Value = 0
                                .Minimum = 0
                                .Maximum = Rs.RecordCount + 1
                                ' Each row is zeroed and saved first. A row without a code, or
                                ' without a match, therefore ends with 期首残高 = 0 instead of keeping
                                ' its old value.
                                Do Until Rs.EOF = True

                                    ''期首残高を消去
                                    Rs.Fields("期首残高").Value = 0
                                    Rs.Update()

                                    ' A null or zero 財務コード means the row is not linked to the
                                    ' financial data, and it keeps the 0 just written.
                                    If Not IsDBNull(Rs.Fields("財務コード").Value) Then
                                        If Rs.Fields("財務コード").Value <> 0 Then

                                            ''財務データを検索
                                            Rs1.Filter = "固定コード = " & Rs.Fields("財務コード").Value & " AND 事業区分 = " & Rs.Fields("経理区分").Value
                                            ' The filter matches 固定コード to the row's 財務コード and 事業区分
                                            ' to its 経理区分. For example, 財務コード 15 in division 2
                                            ' gives "固定コード = 15 AND 事業区分 = 2". The first match's
                                            ' 期首残高 is used, and a null balance becomes 0.
                                            If Rs1.EOF = False Then
                                                ''期首残高データあり、期首残高を書き込む
                                                Rs.Fields("期首残高").Value = IIf(IsDBNull(Rs1.Fields("期首残高").Value), 0, Rs1.Fields("期首残高").Value)
                                                Rs.Update()
                                            End If
                                        End If
                                    End If
                                    Rs.MoveNext()
                                    .Value = .Value + 1
                                Loop
                            End With

                        Finally
                            Rs.Close()
                            Rs = Nothing
                        End Try
                    Else
                        ''期首残高データなし
                        MsgBox("財務データの期首残高は未登録です。期首残高の取得を中止します。", MsgBoxStyle.Critical, "期首残高登録")

                        ' Exit Sub runs the outer Finally, closing Rs1 and the connection, but
                        ' skips the grid reload at the end.
                        Exit Sub
                    End If

                Finally

                    ' Runs even when the balance loop throws; the Catch below then shows the
                    ' message.
                    Rs1.Close()
                    DB_Zaimu.Close()
                    Rs1 = Nothing
                    DB_Zaimu = Nothing

                End Try

            Catch ex As Exception
                ' Any error from opening or updating is only shown. Rows already updated stay
                ' updated.
                MsgBox(ex.Message, MsgBoxStyle.Critical)

            End Try
        End If

        ' Reached after Yes or No alike, and after a caught error, so the grid shows current
        ' values. The two early exits above skip it.
        Me.ProgressBar1.Value = 0
        Disp_Grid()

    End Sub

    Private Sub comPrint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comPrint.Click
        Dim CodeNow As Integer

        Cursor.Current = Cursors.WaitCursor
        MDIForm.StatusBar1.Items(1).Text = ""

        Dim sb As New StringBuilder
        ' RPT_管理台帳 is a work table rebuilt on each print, so it is emptied first.
        sb.AppendLine("DELETE")
        sb.AppendLine("FROM")
        sb.AppendLine("  RPT_管理台帳")
        DB.Execute(sb.ToString)

        ''全科目の読込
        sb = New StringBuilder
        sb.AppendLine("SELECT")
        sb.AppendLine("  *")
        sb.AppendLine("FROM")
        sb.AppendLine("  RPT_管理台帳")
        Dim Rs2 As New ADODB.Recordset
        ' Opened editable while still empty. The same recordset is filled next and reused below to
        ' add the division-0 codes.
        Rs2.Open(sb.ToString, DB, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockPessimistic)

        ''全科目の読込
        sb = New StringBuilder
        sb.AppendLine("SELECT")
        sb.AppendLine("  M_科目.資産コード AS 大資産コード,")
        sb.AppendLine("  M_科目.名称コード AS 大名称コード,")
        sb.AppendLine("  M_科目.表示名称 AS 大表示名称,")
        sb.AppendLine("  M_科目.Code AS 大Code,")
        sb.AppendLine("  M_科目_1.名称コード AS 中名称コード,")
        sb.AppendLine("  M_科目_1.表示名称 AS 中表示名称,")
        sb.AppendLine("  M_科目_1.Code AS 中Code")
        sb.AppendLine("FROM")
        sb.AppendLine("  M_科目 AS M_科目_1")
        ' The RIGHT JOIN yields one row per top-level item (区分 = 1) and sub-item whose 集計先コード
        ' points at it. A top-level item with no sub-items gets a single row with null 中 columns.
        ' The 使用 test drops unused sub-items but keeps those null rows.
        sb.AppendLine("  RIGHT JOIN M_科目 ON M_科目_1.集計先コード = M_科目.Code")
        sb.AppendLine("WHERE")
        sb.AppendLine("  M_科目.区分 = 1")
        sb.AppendLine("  AND (M_科目_1.使用 IS NULL OR M_科目_1.使用 = TRUE)")
        sb.AppendLine("ORDER BY")
        sb.AppendLine("  M_科目.資産コード,")
        sb.AppendLine("  M_科目.名称コード,")
        sb.AppendLine("  M_科目_1.名称コード")
        Dim Rs1 As New ADODB.Recordset
        Rs1.Open(sb.ToString, DB, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)

        Try
            ''科目に記録を作成
            If Rs1.EOF = False Then
                ' IDs run from 1 upward in the query's order.
                CodeNow = 1
                Do Until Rs1.EOF = True
                    Rs2.AddNew()
                    Rs2.Fields("ID").Value = CodeNow
                    Rs2.Fields("資産コード").Value = Rs1.Fields("大資産コード").Value
                    Rs2.Fields("名称コード_1").Value = Rs1.Fields("大名称コード").Value
                    Rs2.Fields("種類名称_1").Value = Rs1.Fields("大表示名称").Value
                    Rs2.Fields("名称コード_2").Value = Rs1.Fields("中名称コード").Value
                    Rs2.Fields("種類名称_2").Value = Rs1.Fields("中表示名称").Value
                    Rs2.Fields("科目コード_1").Value = Rs1.Fields("大Code").Value
                    Rs2.Fields("科目コード_2").Value = Rs1.Fields("中Code").Value
                    Rs2.Update()
                    Rs1.MoveNext()
                    CodeNow += 1
                Loop
            Else
                ''エラー
                MsgBox("印刷するデータはありませんでした。", MsgBoxStyle.Critical)
                ' No items were found, so the work table stays empty and nothing is printed.
                Exit Sub
            End If

        Finally

            Rs1.Close()
            Rs1 = Nothing

        End Try

        ''区分情報と連結
        sb = New StringBuilder
        sb.AppendLine("SELECT")
        sb.AppendLine("  M_区分情報.経理区分,")
        sb.AppendLine("  M_区分情報.科目Code,")
        sb.AppendLine("  M_区分情報.財務コード,")
        sb.AppendLine("  M_区分情報.財務科目コード")
        sb.AppendLine("FROM")
        sb.AppendLine("  M_区分情報")
        sb.AppendLine("WHERE")
        sb.AppendLine("  M_区分情報.経理区分 = 0")
        Rs1 = New ADODB.Recordset
        ' Only division 0 supplies the printed financial codes.
        Rs1.Open(sb.ToString, DB, ADODB.CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockReadOnly)

        If Rs1.EOF = False Then
            If Rs2 IsNot Nothing Then
                Rs2.MoveFirst()
                Do Until Rs2.EOF = True
                    ' The sub-item's code is used when present, otherwise the top-level code, to
                    ' find the matching division-0 row.
                    Dim Code As Integer
                    If Not IsDBNull(Rs2.Fields("科目コード_2").Value) Then
                        Code = Rs2.Fields("科目コード_2").Value
                    ElseIf Not IsDBNull(Rs2.Fields("科目コード_1").Value) Then
                        Code = Rs2.Fields("科目コード_1").Value
                    End If
                    Rs1.Filter = "科目Code = " & Code
                    If Rs1.EOF = False Then
                        ''科目説明あり
                        Dim ZaimuKoteiCode, ZaimuKamokuCode As Integer
                        ' Non-numeric values, including null, become 0. The two codes are stored
                        ' in the work table's 数量 and 耐用年数 columns, which Kamoku_XLSPrint reads
                        ' back for sub-item lines.
                        ZaimuKoteiCode = If(IsNumeric(Rs1.Fields("財務コード").Value), Rs1.Fields("財務コード").Value, 0)
                        Rs2.Fields("数量").Value = ZaimuKoteiCode
                        ZaimuKamokuCode = If(IsNumeric(Rs1.Fields("財務科目コード").Value), Rs1.Fields("財務科目コード").Value, 0)
                        Rs2.Fields("耐用年数").Value = ZaimuKamokuCode

                        Rs2.Update()
                    End If
                    Rs2.MoveNext()
                Loop
                Rs2.Close()
                Rs2 = Nothing
            End If
        Else
            ''エラー
            MsgBox("印刷するデータはありませんでした。", MsgBoxStyle.Critical)
            ' With no division-0 rows at all, nothing is printed.
            Exit Sub
        End If

        Rs1.Close()
        Rs1 = Nothing

        ' The report reads RPT_管理台帳 exactly as just built.
        Call Kamoku_XLSPrint()

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Walks the work table in asset and top-level order and writes up to three kinds of lines. An
    ''' asset heading prints when 資産コード changes, a top-level line when 名称コード_1 changes, and a
    ''' sub-item line for each row that has a 種類名称_2.
    ''' </summary>
    Private Sub Kamoku_XLSPrint()

        Dim BlankMemory As Integer
        Dim BlankMemory_NameCode As Integer

        ''''''帳票開始情報空白
        BlankMemory = -1
        BlankMemory_NameCode = -1

        ''''''*********************帳票ヘッダーデータセット
        Dim sb As New StringBuilder
        sb.AppendLine("SELECT")
        sb.AppendLine("  RPT_管理台帳.*,")
        sb.AppendLine("  M_区分情報.財務コード,")
        sb.AppendLine("  M_区分情報.財務科目コード")
        sb.AppendLine("FROM")
        sb.AppendLine("  RPT_管理台帳")
        ' The join on 科目コード_1 gives each row the top-level item's division-0 codes. The sub-item's
        ' own codes come from 数量 and 耐用年数, filled in comPrint_Click.
        sb.AppendLine("  LEFT JOIN M_区分情報 ON RPT_管理台帳.科目コード_1 = M_区分情報.科目Code AND M_区分情報.経理区分 = 0")
        sb.AppendLine("ORDER BY")
        sb.AppendLine("  資産コード,")
        sb.AppendLine("  名称コード_1")
        Dim Rs1 As New ADODB.Recordset
        Rs1.Open(sb.ToString, DB, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)

        Try
            If Rs1.EOF = False Then
                ''プレビュー初期設定
                Dim xlsReport As AdvanceSoftware.VBReport7.Xls.XlsReport
                xlsReport = New AdvanceSoftware.VBReport7.Xls.XlsReport
                ' The report uses a template file in ReportDirectory. Kamoku_NextPage starts each
                ' page from its "科目_財務" sheet.
                xlsReport.FileName = ReportDirectory & "\設定.XLT"
                Dim PrevDlg As New PPLib.frmPreview

                PrevDlg.WindowState = FormWindowState.Maximized
                PrevDlg.ViewerControl1.Clear()
                PrevDlg.DocumentTitle = "科目設定"

                xlsReport.Report.Start()
                xlsReport.Report.File()

                ' Line is the row offset on the current page. Offsets 0 to 51 are written, so a
                ' page holds 52 lines and reaching 52 starts a new one.
                Dim Line As Integer = 0
                Do Until Rs1.EOF = True

                    ''改ページ処理
                    If Line = 0 Then
                        ' Line is 0 on the first row and after a sub-item line that filled the
                        ' page, so the page is started here.
                        Kamoku_NextPage(xlsReport)
                    End If

                    ''資産名
                    If BlankMemory <> Rs1.Fields("資産コード").Value Then
                        Dim Shisan As ModuleShisan.stShisan = GetShisan(Rs1.Fields("資産コード").Value)
                        xlsReport.Cell("**資産科目名", 0, Line).Value = Shisan.Name

                        BlankMemory = Rs1.Fields("資産コード").Value
                        ' A new asset resets the top-level memory, so its first top-level line
                        ' prints even if 名称コード_1 repeats across assets.
                        BlankMemory_NameCode = -1

                        Line += 1
                    End If

                    ''改ページ処理
                    If Line > 51 Then
                        Kamoku_NextPage(xlsReport)
                        Line = 0
                    End If

                    ' Top-level names are indented with one full-width space and sub-items with
                    ' two.
                    If BlankMemory_NameCode <> Rs1.Fields("名称コード_1").Value Then

                        ''科目説明を検索
                        ''帳票1
                        xlsReport.Cell("**資産科目名", 0, Line).Value = "　" & Rs1.Fields("種類名称_1").Value.ToString
                        ''科目コード
                        Dim Code As Integer = If(IsDBNull(Rs1.Fields("科目コード_1").Value), 0, Rs1.Fields("科目コード_1").Value)
                        If Code <> 0 Then
                            ' Right-aligned to width 5, so 120 becomes "  120". A zero or null
                            ' code leaves the cell blank, as do the zero financial codes below.
                            xlsReport.Cell("**科目コード", 0, Line).Value = Code.ToString.PadLeft(5)
                        End If
                        ''財務固定コード
                        Dim ZaimuKoteiCode As Integer = If(IsDBNull(Rs1.Fields("財務コード").Value), 0, Rs1.Fields("財務コード").Value)
                        If ZaimuKoteiCode <> 0 Then
                            xlsReport.Cell("**財務固定コード", 0, Line).Value = ZaimuKoteiCode
                        End If
                        '財務科目コード
                        Dim ZaimuKamokuCode As Integer = If(IsDBNull(Rs1.Fields("財務科目コード").Value), 0, Rs1.Fields("財務科目コード").Value)
                        If ZaimuKamokuCode <> 0 Then
                            xlsReport.Cell("**財務科目コード", 0, Line).Value = ZaimuKamokuCode
                        End If

                        BlankMemory_NameCode = Rs1.Fields("名称コード_1").Value
                        Line += 1
                    End If

                    ''改ページ処理
                    If Line > 51 Then
                        Kamoku_NextPage(xlsReport)
                        Line = 0
                    End If

                    ''科目説明を検索
                    If Not IsDBNull(Rs1.Fields("種類名称_2").Value) Then

                        ''帳票1
                        xlsReport.Cell("**資産科目名", 0, Line).Value = "　　" & Rs1.Fields("種類名称_2").Value.ToString

                        ''科目コード
                        Dim Code As Integer = If(IsDBNull(Rs1.Fields("科目コード_2").Value), 0, Rs1.Fields("科目コード_2").Value)
                        If Code <> 0 Then
                            xlsReport.Cell("**科目コード", 0, Line).Value = Code.ToString.PadLeft(5)
                        End If
                        ''財務固定コード
                        Dim ZaimuKoteiCode As Integer = If(IsDBNull(Rs1.Fields("数量").Value), 0, Rs1.Fields("数量").Value)
                        If ZaimuKoteiCode <> 0 Then
                            xlsReport.Cell("**財務固定コード", 0, Line).Value = ZaimuKoteiCode
                        End If
                        '財務科目コード
                        Dim ZaimuKamokuCode As Integer = If(IsDBNull(Rs1.Fields("耐用年数").Value), 0, Rs1.Fields("耐用年数").Value)
                        If ZaimuKamokuCode <> 0 Then
                            xlsReport.Cell("**財務科目コード", 0, Line).Value = ZaimuKamokuCode
                        End If
                        Line += 1

                        ''改ページ処理
                        If Line > 51 Then
                            ' Only Line is reset here; the new page is started at the top of the
                            ' next row.
                            Line = 0
                        End If

                    End If

                    Rs1.MoveNext()
                Loop

                ''プレビュー表示
                xlsReport.Page.End()
                xlsReport.Report.End()
                PrevDlg.TotalPage = xlsReport.Page.TotalCount
                PrevDlg.ViewerControl1.Document = xlsReport.Document

                ' The preview is shown modally over this form.
                PrevDlg.ShowDialog(Me)
            Else
                ''エラー
                MessageBox.Show(Me, "印刷するデータはありませんでした。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

        Finally

            Rs1.Close()
            Rs1 = Nothing

        End Try

    End Sub

    Private Function Kamoku_NextPage(ByVal XLSReport As AdvanceSoftware.VBReport7.Xls.XlsReport) As AdvanceSoftware.VBReport7.ErrorNo

        ' Starts a page from the template sheet "科目_財務" and returns the report's ErrorNo.
        XLSReport.Page.Start("科目_財務", "1")

        Return XLSReport.ErrorNo

    End Function

    Private Sub frmMas_KisyuZan_Activated(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
    End Sub

    Private Sub frmMas_KisyuZan_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Me.lblMsg.Text = ""
        ' The balance import needs the financial data, so its button's Enabled state follows
        ' ConnectZaimu.
        Me.comGetKisyuZan.Enabled = ConnectZaimu
        ''財務データに接続されているか
        If ConnectZaimu Then
            ''財務データのチェック
            If File.Exists(ZaimuData) Then
                Me.DB_Zaimu = New ADODB.Connection
                Try
                    ' Uses the Jet OLE DB provider on the financial data file. The empty Catch
                    ' swallows any failure from here on, leaving ZaimuKeiriKubunID at -1.
                    Me.DB_Zaimu.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ZaimuData, "", "", -1)

                    ''起動時設定
                    Dim sb As New StringBuilder
                    sb.AppendLine("SELECT TOP 1")
                    sb.AppendLine("  Code")
                    sb.AppendLine("FROM")
                    sb.AppendLine("  M_施設経理区分")
                    sb.AppendLine("ORDER BY")
                    sb.AppendLine("  Code")
                    Dim Rs As New ADODB.Recordset
                    Rs.Open(sb.ToString, Me.DB_Zaimu, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
                    Try
                        If Rs.EOF = False Then
                            ' The lowest Code is taken as the division passed to the sub dialog.
                            Me.ZaimuKeiriKubunID = Rs.Fields("Code").Value
                        End If
                    Finally
                        Rs.Close()
                    End Try

                Catch

                End Try
            End If
        End If

        ''中央表示
        CenteringForm(Me)

        ''表示情報セット
        Call Disp_Grid()

        ' Row 0 is the header. The first data row selected is row 2, when there is one.
        If MSFlexGrid1.Rows > 2 Then
            MSFlexGrid1.Row = 2
            MSFlexGrid1.Col = 1

            ' Extends the selection from column 1 to the last column, highlighting the whole row.
            MSFlexGrid1.ColSel = MSFlexGrid1.Cols - 1
        End If

    End Sub

    Private Sub Disp_Grid()

        ''表示中の行ID
        Dim Row_Disp As Integer
        Dim idx As Integer

        ' Redraw is switched off, and the grid hidden, while rows and headers are rewritten. The
        ' Finally turns redraw back on even if a query fails.
        Call SetRedraw(Me.MSFlexGrid1.Handle, 0)

        Try

            ' TopRow is saved and restored so the scroll position survives the reload.
            With MSFlexGrid1
                ''非表示
                .Visible = False
                ''表示開始行IDを取得
                Row_Disp = .TopRow
                ''名称ゲット
                STD_Disp_Grid(Me.MSFlexGrid1, 0)

                Dim sb As New StringBuilder
                sb.AppendLine("SELECT")
                sb.AppendLine("  *")
                sb.AppendLine("FROM")
                sb.AppendLine("  M_区分情報")
                sb.AppendLine("WHERE")
                sb.AppendLine("  経理区分 = 0")
                Dim Rs As New ADODB.Recordset
                Rs.Open(sb.ToString, DB, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
                Try
                    If Rs.EOF = False Then
                        ' Row 0 is the header, so data starts at row 1. Each row whose column 0 is
                        ' a number is looked up with Filter, and a null or 0 code shows as blank.
                        For idx = 1 To .Rows - 1
                            If IsNumeric(.get_TextMatrix(idx, 0)) Then
                                Rs.Filter = "科目Code = " & .get_TextMatrix(idx, 0)
                                ' A code with no division-0 row keeps whatever columns 4 and 5
                                ' already held.
                                If Rs.EOF = False Then
                                    Dim ZaimuCode As Integer = IIf(IsDBNull(Rs.Fields("財務コード").Value), 0, Rs.Fields("財務コード").Value)
                                    If ZaimuCode <> 0 Then
                                        .set_TextMatrix(idx, 4, ZaimuCode.ToString)
                                    Else
                                        .set_TextMatrix(idx, 4, "")
                                    End If
                                    Dim ZaimuKamokuCode As Integer = IIf(IsDBNull(Rs.Fields("財務科目コード").Value), 0, Rs.Fields("財務科目コード").Value)
                                    If ZaimuKamokuCode <> 0 Then
                                        .set_TextMatrix(idx, 5, ZaimuKamokuCode.ToString)
                                    Else
                                        .set_TextMatrix(idx, 5, "")
                                    End If
                                End If
                            Else
                                ' Rows without a numeric code never show financial codes.
                                .set_TextMatrix(idx, 4, "")
                                .set_TextMatrix(idx, 5, "")
                            End If
                        Next
                    End If
                Finally
                    Rs.Close()
                    Rs = Nothing
                End Try

                ' Row index -1 applies the 300-twip height to every row.
                .set_RowHeight(-1, 300)

                .Row = 0
                .Col = 0
                .Text = "コード"
                ' Widths are in twips. The code column takes 10% and the name 59% of the grid
                ' width, columns 2 and 3 are set to zero so they are hidden, and the two code
                ' columns are 1200 each. Alignment 4 centres the header text.
                .set_ColWidth(0, CInt(VB6.PixelsToTwipsX(.Width) * 0.1))
                .CellAlignment = 4

                .Col = 1
                .Text = "資産の種類及び名称"
                .set_ColWidth(1, CInt(VB6.PixelsToTwipsX(.Width) * 0.59))
                .CellAlignment = 4

                .Col = 2
                .Text = "区分"
                .set_ColWidth(2, 0)
                .CellAlignment = 4
                .Col = 3
                .Text = ""
                .set_ColWidth(3, 0)
                .CellAlignment = 4
                .Col = 4
                .Text = "固定コード"
                .set_ColWidth(4, 1200)
                .CellAlignment = 4
                .Col = 5
                .Text = "科目コード"
                .set_ColWidth(5, 1200)
                .CellAlignment = 4

                ''最上行再設定
                .TopRow = Row_Disp

                ''表示
                .Visible = True
            End With

        Finally
            Call SetRedraw(Me.MSFlexGrid1.Handle, 1)
            Me.MSFlexGrid1.Refresh()
        End Try
    End Sub

    Private Sub frmMas_KisyuZan_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Dim Cancel As Boolean = eventArgs.Cancel
        Dim UnloadMode As System.Windows.Forms.CloseReason = eventArgs.CloseReason
        ' Closing returns to the sub menu in master-work mode. Cancel is passed back unchanged, so
        ' closing is never stopped here.
        SubMenuMode = enumSubMenuMode.MasterWork
        frmSubMenu.MdiParent = MDIForm
        frmSubMenu.Show()

        eventArgs.Cancel = Cancel
    End Sub

    Private Sub MSFlexGrid1_DblClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MSFlexGrid1.DblClick
        If ConnectZaimu = False Then
            Exit Sub
        End If

        ' A row holding 0 in hidden column 2 is not opened; the text is compared as a number.
        If Trim(MSFlexGrid1.get_TextMatrix(MSFlexGrid1.Row, 2)) = 0 Then
            Exit Sub
        End If

        ' Blank or non-numeric code cells are passed to the dialog as 0.
        Dim KoteiCode As Integer = If(IsNumeric(MSFlexGrid1.get_TextMatrix(MSFlexGrid1.Row, 4)), CInt(MSFlexGrid1.get_TextMatrix(MSFlexGrid1.Row, 4).Trim), 0)
        Dim KamokuCode As Integer = If(IsNumeric(MSFlexGrid1.get_TextMatrix(MSFlexGrid1.Row, 5)), CInt(MSFlexGrid1.get_TextMatrix(MSFlexGrid1.Row, 5).Trim), 0)
        Dim Code As Integer = CInt(MSFlexGrid1.get_TextMatrix(MSFlexGrid1.Row, 0).Trim)
        ' Always 0 here.
        Dim ShisanCode As Integer = 0

        Using Dlg As New frmMas_KisyuZan_Sub

            Dlg.KoteiCode = KoteiCode
            Dlg.KamokuCode = KamokuCode
            ' The dialog gets the form's own connection and division ID, so it works with whatever
            ' Load managed to open.
            Dlg.SetOpenMode(Code, ShisanCode, Me.DB_Zaimu, Me.ZaimuKeiriKubunID)

            ' Only OK writes back, and only to the grid text, where 0 shows as a blank cell.
            ' comCopy_Click reads column 4 from the grid, so it picks up these values.
            If Dlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                KoteiCode = Dlg.KoteiCode
                If KoteiCode <> 0 Then
                    MSFlexGrid1.set_TextMatrix(MSFlexGrid1.Row, 4, CStr(KoteiCode))
                Else
                    MSFlexGrid1.set_TextMatrix(MSFlexGrid1.Row, 4, "")
                End If

                KamokuCode = Dlg.KamokuCode
                If KamokuCode <> 0 Then
                    MSFlexGrid1.set_TextMatrix(MSFlexGrid1.Row, 5, CStr(KamokuCode))
                Else
                    MSFlexGrid1.set_TextMatrix(MSFlexGrid1.Row, 5, "")
                End If

            End If
        End Using
    End Sub

    Private Sub cmbKeirikubun_KeyPress(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles cmbKeirikubun.KeyPress
        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
        ' Enter moves to the grid's first data row in row-select mode, and setting KeyAscii to 0
        ' swallows the key.
        If KeyAscii = 13 Then
            KeyAscii = 0
            Me.MSFlexGrid1.Focus()

            Me.MSFlexGrid1.Row = 2
            Me.MSFlexGrid1.SelectionMode = MSFlexGridLib.SelectionModeSettings.flexSelectionByRow
            Me.MSFlexGrid1.Col = 0
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub MSFlexGrid1_KeyPressEvent(ByVal eventSender As System.Object, ByVal eventArgs As AxMSFlexGridLib.DMSFlexGridEvents_KeyPressEvent) Handles MSFlexGrid1.KeyPressEvent
        ' Enter in the grid acts like a double-click on the current row.
        If eventArgs.keyAscii = 13 Then
            MSFlexGrid1_DblClick(Me.MSFlexGrid1, New System.EventArgs())
        End If
    End Sub

    Private Sub frmMas_KisyuZan_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        Me.MSFlexGrid1.Focus()

    End Sub

    Private Sub frmMas_KisyuZan_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' This closes the connection opened at Load, if its Open there succeeded.
        If Me.DB_Zaimu IsNot Nothing AndAlso Me.DB_Zaimu.State = ObjectStateEnum.adStateOpen Then
            Me.DB_Zaimu.Close()
        End If
    End Sub

End Class
