Option Strict Off
Option Explicit On
Imports ADODB
Imports System.IO
Imports System.Text
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

''' <summary>
''' 伝票作成: for one 経理区分 and one month of the period, each asset account's depreciation and
''' subsidy reversal, written as vouchers into the accounting data (ZaimuData, T_伝票).
''' </summary>
Friend Class frmDen_Set
    Inherits System.Windows.Forms.Form

    ''' <summary>One voucher: debit and credit accounts with their accounting codes, and the amount.</summary>
    Private Structure stDenpyo
        Dim Kari As ModuleZaimuKamoku.stZaimuKamoku
        Dim Kashi As ModuleZaimuKamoku.stZaimuKamoku
        Dim Kingaku As Decimal
        Dim Tekiyou As String
    End Structure

    Private Sub comClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comClose.Click
        Me.Close()
    End Sub

    Private Sub comCreate_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comCreate.Click
        ''財務データに接続されているか
        If Not ConnectZaimu Then
            MsgBox("財務システムと連結していません。基本情報登録で「財務システムと連結する」を設定してください。" & vbNewLine & "伝票の作成を中止します。", MsgBoxStyle.Critical, Me.Text)
            Exit Sub
        End If
        ''財務データのチェック
        If Not File.Exists(ZaimuData) Then
            MsgBox("財務データが見つかりませんでした。財務データの場所を確認してください。" & vbNewLine & "伝票の作成を中止します。", MsgBoxStyle.Critical, Me.Text)
            Exit Sub
        End If

        Dim KeiriKubun As Integer = VB6.GetItemData(cmbKeirikubun, cmbKeirikubun.SelectedIndex)
        Dim Month As Integer = VB6.GetItemData(cmbMonth, cmbMonth.SelectedIndex)
        Dim HeadDate As Date = CDate(OperateYear & "/" & HeadMonth & "/" & HeadDay)
        ' The month's first day, in the period that starts at HeadDate; the voucher is dated its last day.
        Dim MonthDate As Date = DateAdd(DateInterval.Month, cmbMonth.SelectedIndex, New Date(HeadDate.Year, HeadDate.Month, 1))
        Dim Denpyo As List(Of stDenpyo) = GetDenpyo(KeiriKubun, HeadDate, MonthDate, Month & "月分")

        For Each d As stDenpyo In Denpyo
            For Each k As ModuleZaimuKamoku.stZaimuKamoku In {d.Kari, d.Kashi}
                If k.KoteiCode = 0 Then
                    MsgBox("「" & k.KamokuName & "」の財務コードが設定されていません。" & vbNewLine & "伝票の作成を中止します。", MsgBoxStyle.Critical, Me.Text)
                    Exit Sub
                End If
            Next
        Next

        Dim DB_Zaimu As New ADODB.Connection
        DB_Zaimu.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ZaimuData, "", "", -1)
        Try
            DB_Zaimu.BeginTrans()
            Try
                Dim Rs As New ADODB.Recordset
                Rs.Open("SELECT * FROM T_伝票", DB_Zaimu, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockPessimistic)
                For Each d As stDenpyo In Denpyo
                    Rs.AddNew()
                    Rs.Fields("事業区分").Value = KeiriKubun
                    Rs.Fields("伝票日付").Value = EndMonthDay(MonthDate)
                    Rs.Fields("借方固定コード").Value = d.Kari.KoteiCode
                    Rs.Fields("借方科目コード").Value = d.Kari.KamokuCode
                    Rs.Fields("貸方固定コード").Value = d.Kashi.KoteiCode
                    Rs.Fields("貸方科目コード").Value = d.Kashi.KamokuCode
                    Rs.Fields("金額").Value = d.Kingaku
                    Rs.Fields("摘要").Value = d.Tekiyou
                    Rs.Update()
                Next
                Rs.Close()
                DB_Zaimu.CommitTrans()
            Catch ex As Exception
                ' Nothing is kept when one voucher fails.
                DB_Zaimu.RollbackTrans()
                MsgBox(ex.Message, MsgBoxStyle.Critical, Me.Text)
                Exit Sub
            End Try
        Finally
            DB_Zaimu.Close()
        End Try

        PutiniFile(SEC_DENPYO, KEY_MONTH, CStr(Month))
        MsgBox(Month & "月分の伝票を" & Denpyo.Count & "件作成しました。", MsgBoxStyle.Information, Me.Text)
    End Sub

    ''' <summary>
    ''' The vouchers of the month for each account (SendCode) with assets in the 経理区分. An asset's
    ''' monthly figure is its period amount spread over the months it is used in the period, by the
    ''' input screen's rules: from the first of the month use began (or the period's head) to the end
    ''' of the period or the disposal date. For a whole year this is RoundDown(annual / 12).
    ''' </summary>
    Private Function GetDenpyo(ByVal KeiriKubun As Integer, ByVal HeadDate As Date, ByVal MonthDate As Date, ByVal Tekiyou As String) As List(Of stDenpyo)
        Dim Denpyo As New List(Of stDenpyo)
        Dim Kamoku As New ModuleZaimuKamoku.stZaimuKamoku
        Dim Syoukyaku, Hojo As Decimal
        Dim StartDate, LastDate As Date

        Dim sb As New StringBuilder
        sb.AppendLine("SELECT")
        sb.AppendLine("  M_資産.Code,")
        sb.AppendLine("  M_資産.科目コード,")
        sb.AppendLine("  M_資産.取得年月日,")
        sb.AppendLine("  M_資産.供用開始日,")
        sb.AppendLine("  M_資産.当期償却費,")
        sb.AppendLine("  M_資産.補助金当期償却費,")
        sb.AppendLine("  M_科目.表示名称")
        sb.AppendLine("FROM")
        sb.AppendLine("  M_資産")
        sb.AppendLine("  INNER JOIN M_科目 ON M_資産.科目コード = M_科目.Code")
        sb.AppendLine("WHERE")
        sb.AppendLine("  M_資産.経理区分 = " & KeiriKubun.ToString)
        sb.AppendLine("ORDER BY")
        sb.AppendLine("  M_資産.科目コード")
        Dim Rs As New ADODB.Recordset
        Rs.Open(sb.ToString, DB, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
        Dim Rireki As New ADODB.Recordset
        Rireki.Open("SELECT 資産コード, 減少処理日 FROM M_増減履歴", DB, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockReadOnly)
        ' 財務コード設定 keeps the codes under 経理区分 0; a code set for the 経理区分 itself comes first.
        Dim Kubun As New ADODB.Recordset
        Kubun.Open("SELECT * FROM M_区分情報 WHERE 財務コード <> 0 ORDER BY 経理区分 DESC", DB, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockReadOnly)
        Try
            SendCode = -1
            Do Until Rs.EOF
                If Rs.Fields("科目コード").Value <> SendCode Then
                    AddDenpyo(Denpyo, Kamoku, Syoukyaku, Hojo, Tekiyou)
                    SendCode = Rs.Fields("科目コード").Value
                    Kubun.Filter = "科目Code = " & SendCode.ToString & " AND (経理区分 = 0 OR 経理区分 = " & KeiriKubun.ToString & ")"
                    Kamoku.KamokuName = Rs.Fields("表示名称").Value.ToString
                    Kamoku.KoteiCode = If(Kubun.EOF, 0, Kubun.Fields("財務コード").Value)
                    Kamoku.KamokuCode = If(Kubun.EOF OrElse IsDBNull(Kubun.Fields("財務科目コード").Value), 0, Kubun.Fields("財務科目コード").Value)
                    Syoukyaku = 0
                    Hojo = 0
                End If

                StartDate = Rs.Fields("取得年月日").Value
                If Not IsDBNull(Rs.Fields("供用開始日").Value) AndAlso StartDate < Rs.Fields("供用開始日").Value Then
                    StartDate = Rs.Fields("供用開始日").Value
                End If
                StartDate = If(StartDate >= HeadDate, New Date(StartDate.Year, StartDate.Month, 1), HeadDate)
                Rireki.Filter = "資産コード = " & Rs.Fields("Code").Value.ToString
                LastDate = If(Rireki.EOF, DateAdd(DateInterval.Year, 1, CDate(OperateYear & "/" & EndMonth & "/" & EndDay)), Rireki.Fields("減少処理日").Value)
                If MonthDate >= StartDate AndAlso MonthDate <= LastDate Then
                    Syoukyaku += RoundDown(If(IsDBNull(Rs.Fields("当期償却費").Value), 0, Rs.Fields("当期償却費").Value) / MonthDiff(StartDate, LastDate), 0)
                    Hojo += RoundDown(If(IsDBNull(Rs.Fields("補助金当期償却費").Value), 0, Rs.Fields("補助金当期償却費").Value) / MonthDiff(StartDate, LastDate), 0)
                End If
                Rs.MoveNext()
            Loop
            AddDenpyo(Denpyo, Kamoku, Syoukyaku, Hojo, Tekiyou)
        Finally
            Rs.Close()
            Rireki.Close()
            Kubun.Close()
        End Try
        Return Denpyo
    End Function

    ''' <summary>
    ''' Debit 減価償却費, credit the asset account; debit 国庫補助金等特別積立金, credit its 取崩額.
    ''' </summary>
    Private Sub AddDenpyo(ByVal Denpyo As List(Of stDenpyo), ByVal Kamoku As ModuleZaimuKamoku.stZaimuKamoku, ByVal Syoukyaku As Decimal, ByVal Hojo As Decimal, ByVal Tekiyou As String)
        If Syoukyaku > 0 Then
            Denpyo.Add(New stDenpyo With {.Kari = ZaimuKamoku_1, .Kashi = Kamoku, .Kingaku = Syoukyaku, .Tekiyou = Kamoku.KamokuName & " " & Tekiyou})
        End If
        If Hojo > 0 Then
            Denpyo.Add(New stDenpyo With {.Kari = ZaimuKamoku_2, .Kashi = ZaimuKamoku_3, .Kingaku = Hojo, .Tekiyou = Kamoku.KamokuName & " " & Tekiyou})
        End If
    End Sub

    Private Sub frmDen_Set_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim s As String = ""
        Dim i As Integer

        SetKeiriComboBox(cmbKeirikubun)
        ' The months in the order of the period, from 期首月; the last month used comes from the ini.
        For i = 0 To 11
            cmbMonth.Items.Add(New VB6.ListBoxItem(((HeadMonth + i - 1) Mod 12 + 1) & "月", (HeadMonth + i - 1) Mod 12 + 1))
        Next
        GetiniFile(SEC_DENPYO, KEY_MONTH, s)
        cmbMonth.SelectedIndex = GetListIndex(cmbMonth, CShort(Val(s)))

        CenteringForm(Me)
    End Sub

    Private Sub frmDen_Set_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        MainFormActive()
    End Sub
End Class
