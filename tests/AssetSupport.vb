Imports Mode = GenkaSyoukyaku.frmInp_Input.enumOpenMode

''' <summary>
''' Set-up for the asset tests: processing year 2025 (2025/4/1 to 2026/3/31), Western years, 経理区分 1
''' and 2, and the accounts 3 建物, 4 器具及び備品 with its sub-account 7 事務機器.
''' </summary>
Friend Module AssetSupport

    Public Sub OpenAssetDb()
        OpenNewDb()
        Exec("UPDATE M_基本情報 SET 処理年度 = 2025, 年表示 = 0 WHERE Code = 1")
        Exec("INSERT INTO M_区分 (Code, 区分名) VALUES (1, '本部'), (2, '特養')")
        Exec("INSERT INTO M_科目 (Code, 資産コード, 区分, 名称コード, 表示名称, 集計先コード, 償却種類, 使用) VALUES " &
             "(3, 2, 1, 1, '建物', NULL, 0, TRUE), (4, 2, 1, 2, '器具及び備品', NULL, 0, TRUE), (7, 2, 2, 1, '事務機器', 4, 0, TRUE)")
        SetKihon()
        BusinessType = 0
        ShowMainForm()
    End Sub

    ''' <summary>frmInp_Input opened modeless in the given mode.</summary>
    Public Function OpenInput(ByVal openMode As Mode, Optional ByVal code As Integer = 0) As frmInp_Input
        Dim f As New frmInp_Input
        f.SetOpenMode(Nothing, openMode, code)
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    ''' <summary>Types into a box and moves on, so that its Leave runs.</summary>
    Public Sub Type(ByVal box As Control, ByVal text As String)
        box.Focus()
        box.Text = text
        CType(box.FindForm, frmInp_Input).txtMemo.Focus()
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' A new asset of account 7 on the input form, by rate, with 期首残高 and the residual (4 = 1円);
    ''' the life is typed last, which computes 当期償却費.
    ''' </summary>
    Public Function NewAsset(ByVal method As Integer, ByVal life As String, ByVal price As String, ByVal acquired As Date,
                             Optional ByVal kisyuZan As String = "0", Optional ByVal rest As Integer = 4) As frmInp_Input
        Dim f = OpenInput(Mode.AddNew)
        Type(f.txtKamokuCode, "7")
        Type(f.txtName, "資産")
        f.txtYear.Text = acquired.Year.ToString
        f.txtMonth.Text = acquired.Month.ToString
        f.txtDay.Text = acquired.Day.ToString
        Type(f.txtGetPrice, price)
        Type(f.txtKisyuZan, kisyuZan)
        f._optWay_0.Checked = True
        SetComboBox(f.cmbRestRate, rest)
        SetComboBox(f.cmbMethod, method)
        Type(f.txtLife, life)
        Return f
    End Function

    ''' <summary>The rows of the list's grid as tab-joined text.</summary>
    Public Function GridLines(ByVal list As frmInp_List) As List(Of String)
        Dim g = list.MSFlexGrid1
        Return Enumerable.Range(0, g.Rows).Select(Function(r) String.Join(vbTab, Enumerable.Range(0, g.Cols).Select(Function(c) g.get_TextMatrix(r, c)))).ToList()
    End Function

End Module
