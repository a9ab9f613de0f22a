' Starts and supports a fixed-asset depreciation (減価償却) application around one shared ADODB
' connection, DB, and a set of module-level settings. Main finds the database path through an INI
' file, opens DB, runs the database update routines, loads the basic settings (SetKihon) and the
' rate tables (SetRate) into the public fields, and then runs the MDI main form. Every other query
' method here reads or writes through DB, so DB must be open before any of them is called.
' STD_Disp_Grid builds the 科目 grid in two passes, using SetRowColor for header rows and
' GetTargertRow to place sub-accounts under their parent. BuildKamokuTable refills TEMP_科目 from
' M_科目.
Option Strict Off
Option Explicit On
Imports System.IO
Imports ADODB
Module ModuleApplication

    ''' <summary>
    ''' Main keeps an INI path only if its upper-cased text contains this name. The open-file dialog
    ''' also uses it as its filter, so only a file with exactly this name is listed.
    ''' </summary>
    Public Const GENKA_DBNAME As String = "SYOUKYAKU.MDB"
    ''' <summary>
    ''' Fallback folder. Main combines it with GENKA_DBNAME when the INI gives no usable database
    ''' path, and uses it as the dialog's starting folder when that folder exists.
    ''' </summary>
    Public Const DEFAULT_FOLDER As String = "C:\DataBase\Genka"
    ''' <summary>M_増減履歴 with one row per asset, its latest 減少処理日, joined under the table's own name.</summary>
    Public Const ZOUGEN_RIREKI_BY_ASSET As String = "(SELECT 資産コード, MAX(減少処理日) AS 減少処理日, MAX(減少事由コード) AS 減少事由コード FROM M_増減履歴 GROUP BY 資産コード) AS M_増減履歴"
    ''' <summary>
    ''' Opened once in Main with the Jet OLE DB provider and shared by every query in this module.
    ''' Calling any of those methods before Main opens it fails at rs.Open or DB.Execute.
    ''' </summary>
    Public DB As ADODB.Connection
    ''' <summary>
    ''' Full path of the database in use. Main writes it back to the INI key TargetFiles/DataName,
    ''' so the INI ends up holding the path actually opened, including the default fallback.
    ''' </summary>
    Public mdbName As String
    '財務データベース名
    Public ZaimuData As String
    '識別データフォルダ名
    Public Data_Folder As String
    '****************************************************
    '顧問データ識別構造体
    '****************************************************
    Public Structure T_GetData
        Dim path As String     'パス
        Dim Mode As Integer    'モード   0:開く 1:保存
        Dim Cancel As Boolean    'キャンセル押し
        Dim Got As Boolean   '識別データファイル名取得
    End Structure
    Public GetData As T_GetData
    '****************************************************
    '法人名
    '****************************************************
    Public CoName As String
    '****************************************************
    '施設名
    '****************************************************
    Public BranchOfficeName As String
    '****************************************************
    '処理年度区分
    '****************************************************
    Public YearInputMode As Integer
    '****************************************************
    '開始年月取得データ
    '****************************************************
    Public HeadMonth As Integer
    ''' <summary>
    ''' SetKihon sets these fields from M_基本情報. A null field falls back to a 4/1 period start and a
    ''' 3/31 period end, and a missing row is created with the same values.
    ''' </summary>
    Public HeadDay As Integer
    Public EndMonth As Integer
    Public EndDay As Integer
    '****************************************************
    '*   財務オープン接続
    '****************************************************
    Public ConnectZaimu As Boolean
    ''' <summary>
    ''' When SetKihon has to create the base row, a run in January to March gives the previous
    ''' calendar year and any other month gives the current one. For example, a run in March of year
    ''' Y sets Y-1, and a run in April sets Y.
    ''' </summary>
    Public OperateYear As Integer
    '****************************************************
    '*   計算条件　構造体
    '****************************************************
    Public Structure T_Calc
        ''' <summary>
        ''' When AllCondition is True, GetMethod ignores its argument and uses SyoukyakuType
        ''' instead. SetKihon reads these fields from M_基本情報, treating a null as 0 for every field
        ''' except AllCondition, which is read as is.
        ''' </summary>
        Dim AllCondition As Boolean
        Dim SyoukyakuType As Integer
        Dim UseLifeYear As Integer
        Dim Round As Integer
        Dim Subsidy As Integer
    End Structure
    ''' <summary>
    ''' Single shared instance filled by SetKihon at startup; the depreciation settings are read
    ''' from here rather than re-queried.
    ''' </summary>
    Public Calc As T_Calc
    '****************************************************
    '   償却資産タイプ名称格納配列
    '****************************************************
    Public ShisanType(3) As String
    '****************************************************
    '  資産合計名称格納配列
    '****************************************************
    Public ShisanGokeiType(5) As String
    '****************************************************
    '  残存割合定数
    '****************************************************
    Public SurvivalRate(4) As Decimal
    '****************************************************
    '資産グリッドのカラム定義
    '****************************************************
    Public Enum enumShisanGrid
        ''' <summary>
        ''' Column indices 0 to 13 of the asset grid. myColumn below reuses the values of the first
        ''' four members.
        ''' </summary>
        KamokuCode = 0
        ShisanName = 1
        Mode = 2
        ShisanCode = 3
        GetDate = 4
        Suryou = 5
        SyoukyakuHouhou = 6
        LifeYear = 7
        SyoukyakuRitu = 8
        ZanzonWariai = 9
        Syoukyaku1Yen = 10
        GetPrice = 11
        GetPriceHojokin = 12
        ToukiSyoukyaku = 13
    End Enum
    '****************************************************
    '科目グリッド(STD_Disp_Grid)のカラム定義
    '****************************************************
    Public Enum myColumn
        ''' <summary>
        ''' Several members share a value: ShisanName and ShisanTypeName are both column 1, and
        ''' Category and Pset1Colum are both column 2. As a result, STD_Disp_Grid writes the
        ''' header's "0" into the same column that holds 区分 on detail rows.
        ''' </summary>
        KamokuCode = enumShisanGrid.KamokuCode
        ShisanName = enumShisanGrid.ShisanName
        ShisanTypeName = enumShisanGrid.ShisanName
        Category = enumShisanGrid.Mode
        Pset1Colum = enumShisanGrid.Mode
        ShisanCode = enumShisanGrid.ShisanCode
        ''' <summary>
        ''' Column 4, where STD_Disp_Grid writes the 償却種類 text in ViewMode 1. It has the same index
        ''' as enumShisanGrid.GetDate.
        ''' </summary>
        SyoukyaSyurui = 4
    End Enum
    '科目の区分（M_科目.区分 2:補助科目）
    Public Enum myKubun
        ''' <summary>
        ''' GetTargertRow compares grid column 2 against the text "2" of this value to step past
        ''' sub-account rows already placed under a parent.
        ''' </summary>
        KeiriKubun = 2
    End Enum
    'サブメニューのモード（StdMaster, PrintOut, Mainte）
    Public Enum enumSubMenuMode
        ''' <summary>
        ''' NONE (0) matches none of the menu constants. The other members take the values 1, 2 and
        ''' 3 from StdMaster, PrintOut and Mainte.
        ''' </summary>
        NONE = 0
        MasterWork = StdMaster
        Report = PrintOut
        Maintenance = Mainte
    End Enum
    '年表示（M_基本情報.年表示）
    Public Enum enumYearInputMode
        ''' <summary>
        ''' SetKihon uses Gengou both as the default for a null 年表示 and as the value written when it
        ''' creates the base row.
        ''' </summary>
        Seireki = 0
        Gengou = 1
    End Enum
    'スクロール情報を戻すグリッド
    Public Enum ScrollNames
        ''' <summary>
        ''' Passed to MDIForm.ScrollInfoSetControl by STD_Disp_Grid when it fills the grid named
        ''' Page1Flex.
        ''' </summary>
        Page1Name
    End Enum
    '*******************************************************************
    ' 財務固定コード構造体
    '*******************************************************************
    Public Structure stZaimuKamoku
        ''' <summary>
        ''' The ZaimuKamoku_1 to ZaimuKamoku_4 fields below are typed with
        ''' ModuleZaimuKamoku.stZaimuKamoku, not with this structure.
        ''' </summary>
        Dim KoteiCode As Integer           '財務固定コード
        Dim KamokuCode As Integer           '財務科目コード
        Dim KamokuName As String         '財務科目名
    End Structure

    ''' <summary>
    ''' SetKihon fills each of these from the M_財務固定コード row whose Code is 1 to 4, in that order. A
    ''' field whose row is missing keeps its previous contents.
    ''' </summary>
    Public ZaimuKamoku_1 As ModuleZaimuKamoku.stZaimuKamoku
    Public ZaimuKamoku_2 As ModuleZaimuKamoku.stZaimuKamoku
    Public ZaimuKamoku_3 As ModuleZaimuKamoku.stZaimuKamoku
    Public ZaimuKamoku_4 As ModuleZaimuKamoku.stZaimuKamoku

    Public SendCode As Integer      '財務データ出力科目コード

    '****************************************************
    '   定率法償却率テーブル
    '    耐用年数　定額法　定率法　新定額法(償却率）
    '****************************************************
    Public FixedPrice(100) As Double
    ''' <summary>
    ''' All these tables are indexed by useful life in years (耐用年数). A VB array declared (100) holds
    ''' indices 0 to 100, but SetRate clears and fills only 2 through SYOUKYAKU_MAX, so indices 0
    ''' and 1 keep their default of 0.
    ''' </summary>
    Public FixedRate(100) As Double
    Public FixedPriceNew(100) As Double
    Public FixedRateNew(100) As Double
    Public FixedRateDep(100) As Double
    Public FixedRateAssure(100) As Double
    '****************************************************
    '* ※ 平成24年度税制改正による、定率法・改定償却率テーブル
    '****************************************************
    Public FixedRateNew2012(100) As Double
    ''' <summary>
    ''' The 2012 tables are loaded only while Kaitei201204 is True; otherwise SetRate leaves every
    ''' entry at 0.
    ''' </summary>
    Public FixedRateDep2012(100) As Double
    Public FixedRateAssure2012(100) As Double
    ''' <summary>
    ''' Main sets this from DbKaitei201204Data before it calls SetRate, and SetRate reads it.
    ''' Calling SetRate first would skip the 2012 columns.
    ''' </summary>
    Public Kaitei201204 As Boolean  '平成24年税制改正

    ''' <summary>
    ''' Built from the executable's folder when the module is first used, so it follows wherever the
    ''' application is installed.
    ''' </summary>
    Public ReportDirectory As String = My.Application.Info.DirectoryPath & "\XLT"

    Public Const Gosa As Integer = 10      '各種処理の誤差定数

    ''' <summary>
    ''' These values match enumSubMenuMode's members. MainFormActive loops 0 To BottunCount
    ''' inclusive, so it touches six comMenu entries, indices 0 to 5.
    ''' </summary>
    Public Const StdMaster As Integer = 1   '--> Menu(0) データ入力
    Public Const PrintOut As Integer = 2    '--> Menu(1) 各種帳票
    Public Const Mainte As Integer = 3      '--> Menu(4) メインテナンス
    Public Const BottunCount As Integer = 5 '--> MAX MENU COUNT

    Public SubMenuMode As Integer
    Public BusinessType As Integer

    ''' <summary>
    ''' Bounds of the useful-life range; SetRate uses SYOUKYAKU_MAX as the last table index it
    ''' fills.
    ''' </summary>
    Public Const SYOUKYAKU_MIN As Integer = 2
    Public Const SYOUKYAKU_MAX As Integer = 100

    Public Const MAX_TOUKI_SYOUKYAKU As Integer = 1800000

    ' ボタンArrow表示用Icon名称
    Public Const AddNewIcon As String = "New.ico"        '新規
    Public Const EntryIcon As String = "Add.ico"         '登録
    Public Const DelIcon As String = "Del.ico"           '削除
    Public Const ExitIcon As String = "Exit.ico"         '終了
    Public Const CancelIcon As String = "Undo.ico"       'キャンセル

    '**************************************************************************
    '**   PanelsRate
    '**--------------------------------------------------------------------------
    '**   用途：パネルのレシオのデフォルト値
    '**--------------------------------------------------------------------------
    Public Const PanelsRate As Double = 0.8 'パネルのレシオ



    '***************************************************************************
    '**
    <STAThread()>
    Public Sub Main()

        ' Passed to SpecialFolder; the folder it returns is the base under which the per-user INI
        ' copy is kept.
        Const mySpicialPath As Integer = &H1A 'INIファイル格納フォルダ
        Dim c As Integer
        Dim sbtxt As System.Text.StringBuilder
        Dim ret As String = ""
        Dim rs As ADODB.Recordset
        Dim bRet As Boolean
        Dim kousinn As Boolean
        Dim Line_No As Integer
        Dim Kubun As Boolean
        Dim DBPath As String
        Dim dlg As OpenFileDialog

        'バージョンアップによる２重起動を防ぐ
        If Process.GetProcessesByName(Process.GetCurrentProcess.ProcessName).Length > 1 Then
            ' Shown before the splash screen, so a second start produces only this message.
            MsgBox("既に アプリケーション は起動しています。重複して起動することは出来ません。", MsgBoxStyle.Critical)
            End
        End If

        ' Timed from before the splash is shown. The wait loop further down keeps the splash up
        ' until about three seconds have passed in total, however quickly loading finishes.
        Dim sw As New Stopwatch
        sw.Start()
        'スプラッシュ画面の起動
        frmSplash.Show()
        ' Lets the splash form paint before the blocking INI and database work starts.
        Application.DoEvents()
        'アプリケーションパスの設定
        ' Iniファイルを読む
        Dim SpecialPath As String = SpecialFolder(mySpicialPath)              '-->1.5.44 UPDATE
        ' If the per-user INI is missing, it is copied from the application folder when a copy
        ' exists there. In both branches UseIniPathName points at the per-user path, even when no
        ' copy could be made.
        If Not System.IO.File.Exists(SpecialPath & "\evtarex\genka.ini") Then
            If System.IO.File.Exists(My.Application.Info.DirectoryPath & "\genka.ini") Then
                '-->1.5.44 UPDATE START
                System.IO.Directory.CreateDirectory(SpecialPath & "\evtarex")
                System.IO.File.Copy(My.Application.Info.DirectoryPath & "\genka.ini", SpecialPath & "\evtarex\genka.ini")
                '-->1.5.44 UPDATE END
            End If
            UseIniPathName = SpecialPath & "\evtarex\genka.ini"            'INIファイル格納場所の設定
        Else
            UseIniPathName = SpecialPath & "\evtarex\genka.ini"            'INIファイル格納場所の設定
        End If
        ' ret receives the DataName value, which is trimmed into mdbName.
        c = GetiniFile("TargetFiles", "DataName", ret)
        mdbName = Trim(ret)     ' データベース名称の取得

        '個別データベースファイル名チェック
        If InStr(1, StrConv(mdbName, VbStrConv.Uppercase), GENKA_DBNAME) = 0 Then
            mdbName = ""
        End If

        '個別データベースファイルが設定されていない場合
        If mdbName = "" Then
            mdbName = DEFAULT_FOLDER & "\" & GENKA_DBNAME
        End If

        '個別データベースファイルの存在をチェック
        If File.Exists(mdbName) = False Then
            MsgBox("データベースが見つかりませんでした。" & vbCr & _
                   "使用するデータベース名を指定してください。", MsgBoxStyle.Critical, "減価償却")

            ' Starts in the default folder only when that folder exists; otherwise the dialog
            ' picks its own starting folder.
            dlg = New OpenFileDialog()
            dlg.Title = "減価償却データの選択..."
            DBPath = DEFAULT_FOLDER & "\" & GENKA_DBNAME
            If Directory.Exists(Path.GetDirectoryName(DBPath)) = True Then
                dlg.InitialDirectory = Path.GetDirectoryName(DBPath)
            End If

            ' Only files named exactly SYOUKYAKU.MDB are offered.
            dlg.Filter = "減価償却データ|SYOUKYAKU.MDB"
            If dlg.ShowDialog = Windows.Forms.DialogResult.OK Then
                mdbName = dlg.FileName
                ret = mdbName
                ' Saving here means the next start finds the chosen file without asking again.
                c = PutiniFile("TargetFiles", "DataName", ret)    'ファイル名取得 
                Kubun = True
            Else
                MsgBox("データベース設定はキャンセルされました。アプリケーションを終了します。", MsgBoxStyle.Critical, "減価償却")
                End
            End If
        Else
            ' Writes the path back even when it came from the INI or the default, so the INI
            ' always names the database that was opened.
            ret = mdbName
            c = PutiniFile("TargetFiles", "DataName", ret)    'ファイル名取得 
        End If


        ' アプリケーション パス設定
        SaveSetting(My.Application.Info.AssemblyName, "FILES", "APP_PATH", My.Application.Info.DirectoryPath)

        ' Index 0 stays empty. STD_Disp_Grid indexes this array directly by 資産コード, so it expects
        ' codes 1 to 3, and GetShisanType and SetShisanCombo read entries 1 to 3.
        ShisanType(1) = "基本財産"
        ShisanType(2) = "その他の固定資産(有形固定資産)"
        ShisanType(3) = "その他の固定資産(無形固定資産)"

        'コンボボックスリスト用配列
        ShisanGokeiType(1) = "基本財産"
        ' Entries 4 and 5 are combined totals used only by combo lists; entries 1 to 3 repeat
        ' ShisanType.
        ShisanGokeiType(2) = "その他の固定資産(有形固定資産)"
        ShisanGokeiType(3) = "その他の固定資産(無形固定資産)"
        ShisanGokeiType(4) = "その他の固定資産"
        ShisanGokeiType(5) = "基本財産及びその他の固定資産"

        '残存割合固定数の設定        
        '   定額法
        SurvivalRate(1) = 0.1D
        '   定率法
        SurvivalRate(2) = 0.05D
        '   無形固定資産
        SurvivalRate(3) = 0
        '
        SurvivalRate(4) = 99

        'データベースPublic接続
        DB = New ADODB.Connection

        ' Must come before DB_Update, the data-conversion calls, SetKihon and SetRate, all of
        ' which use DB.
        DB.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & mdbName)
        '2008/03/14
        '-->1.5.56.2追加 start
        DB_Update()
        '-->1.5.56.2追加 end



        '2007年3月31日に旧法人税法が廃止され減価償却資産に該当しないため廃止したにもかかわらず
        'まだマスタ、テキストに残っている２００７年度　独立行政法人財産の振り分け廃止対応
        bRet = DbKaitei200704Data()
        'Alter：1.5.61 2012/3/26
        Kaitei201204 = ModuleDB_Kaitei.DbKaitei201204Data()

        '基本情報の取得
        SetKihon()

        '表示順番の設定
        kousinn = False
        ' Detects duplicate 表示順番 values. Grouping by the value and sorting by count descending
        ' puts the largest count first. For example, counts of 3, 1 and 1 give 3 on the first row,
        ' which triggers renumbering. COUNT ignores nulls, so null 表示順番 values alone do not
        ' trigger it.
        sbtxt = New System.Text.StringBuilder
        sbtxt.AppendLine("SELECT")
        sbtxt.AppendLine("  M_資産.表示順番,")
        sbtxt.AppendLine("  COUNT(M_資産.表示順番) AS 表示順番のｶｳﾝﾄ")
        sbtxt.AppendLine("FROM")
        sbtxt.AppendLine("  M_資産")
        sbtxt.AppendLine("GROUP BY")
        sbtxt.AppendLine("  M_資産.表示順番")
        sbtxt.AppendLine("ORDER BY")
        sbtxt.AppendLine("  COUNT(M_資産.表示順番) DESC")

        rs = New ADODB.Recordset
        ' Read-only and forward-only because only the first row's count is needed.
        rs.Open(sbtxt.ToString, DB, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

        Try

            If Not rs.EOF Then
                ' Only the first row is checked; it carries the highest count, so no later row can
                ' exceed it.
                If rs.Fields("表示順番のｶｳﾝﾄ").Value > 1 Then
                    kousinn = True
                End If
            End If
        Finally
            rs.Close()
            rs = Nothing
        End Try
        '票示順の更新

        If kousinn Then
            ' Numbering starts at 1 and rises by one per row, so after this loop 表示順番 runs from 1
            ' to the row count in 取得年月日 order. Rows with the same date keep whatever order the
            ' provider returns.
            Line_No = 1
            sbtxt = New System.Text.StringBuilder
            sbtxt.AppendLine("SELECT")
            sbtxt.AppendLine("  表示順番")
            sbtxt.AppendLine("FROM")
            sbtxt.AppendLine("  M_資産")
            sbtxt.AppendLine("ORDER BY")
            sbtxt.AppendLine("  取得年月日")
            rs = New ADODB.Recordset
            ' An updatable lock is needed because each row is written back with Update while the
            ' cursor moves forward.
            rs.Open(sbtxt.ToString, DB, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockPessimistic)
            Try
                If Not rs.EOF Then
                    Do Until rs.EOF
                        rs.Fields("表示順番").Value = Line_No
                        rs.Update()
                        rs.MoveNext()
                        Line_No = Line_No + 1
                    Loop
                End If
            Finally
                rs.Close()
                rs = Nothing
            End Try
        End If

        ' MDB の場所取得
        ZaimuData = GetSetting(My.Application.Info.AssemblyName, "FILES", "ZAIMU_DATA", "")
        ' When the setting is empty, a default path is stored in the registry, so later reads get
        ' the same value.
        If ZaimuData = "" Then
            ZaimuData = "C:\Database\KAIKEI\DB_KAIKEI.mdb"
            SaveSetting(My.Application.Info.AssemblyName, "FILES", "ZAIMU_DATA", ZaimuData)
        End If

        ' Runs after Kaitei201204 has been set above, so the 2012 columns are loaded when that
        ' revision applies.
        SetRate()

        ' Keeps pumping messages so the splash stays responsive until about three seconds have
        ' passed since the stopwatch started.
        Do While sw.Elapsed.Seconds < 3
            Application.DoEvents()
        Loop

        frmSplash.Close()

        Application.EnableVisualStyles()
        ' Blocks until the main MDI form closes, so Main ends only when the application does.
        Application.Run(New MDIFormMain())

    End Sub

    '**********************************************************************
    '*                                                                      
    '*     関数名 : GetShisanType()
    '*                                                                      
    '*     機能 : 償却資産の名称（基本財産・その他の固定資産（有形）等）を返す
    '*                                                                      
    '*     引数 : int ShisanCode 頂点コード
    '*                                                                            
    '*     戻り値 : 
    '*                                                                     
    '*     備考 : 
    '*                                                                      
    '**********************************************************************
    Public Function GetShisanType(ByVal ShisanCode As Integer) As String

        ' Returns the ShisanType entry whose index equals ShisanCode. Any code outside 1 to
        ' UBound(ShisanType), such as 0 or 4, leaves the initial empty string.
        Dim intCount As Integer
        GetShisanType = ""
        For intCount = 1 To UBound(ShisanType)
            If intCount = ShisanCode Then
                GetShisanType = ShisanType(intCount)
                Exit For
            End If
        Next intCount

    End Function

    '**********************************************************************
    '*                                                                      
    '*     関数名 : SetKihon()
    '*                                                                      
    '*     機能 : 基本情報データセット
    '*                                                                      
    '*     引数 : 
    '*                                                                            
    '*     戻り値 : 
    '*                                                                     
    '*     備考 : 
    '*                                                                      
    '**********************************************************************
    Public Sub SetKihon()
        ' Loads the single M_基本情報 row with Code = 1 into the public settings, creating that row
        ' with defaults when it is absent. It then loads the four 財務固定コード mappings.
        Dim rs As ADODB.Recordset
        Dim sbtxt As System.Text.StringBuilder

        '******************************************************************
        '左側の条件部分を設定する
        '******************************************************************

        sbtxt = New System.Text.StringBuilder
        sbtxt.AppendLine("SELECT")
        sbtxt.AppendLine("  *")
        sbtxt.AppendLine("FROM")
        sbtxt.AppendLine("  M_基本情報")
        sbtxt.AppendLine("WHERE")
        sbtxt.AppendLine("  Code = 1")

        rs = New ADODB.Recordset
        ' Opened with a pessimistic lock because the Else branch inserts the default row through
        ' this same recordset with AddNew.
        rs.Open(sbtxt.ToString, DB, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockPessimistic)
        Try
            If Not rs.EOF Then
                ' Null defaults: 年表示 becomes 1 (Gengou), the period start 4/1 and the period end
                ' 3/31; the calculation fields and 処理年度 become 0. 個別計算 and 財務連結 are assigned
                ' without a null check.
                Calc.AllCondition = rs.Fields("個別計算").Value
                Calc.SyoukyakuType = If(IsDBNull(rs.Fields("償却方法").Value), 0, rs.Fields("償却方法").Value)
                Calc.UseLifeYear = If(IsDBNull(rs.Fields("計算種別").Value), 0, rs.Fields("計算種別").Value)
                Calc.Round = If(IsDBNull(rs.Fields("端数処理").Value), 0, rs.Fields("端数処理").Value)
                YearInputMode = If(IsDBNull(rs.Fields("年表示").Value), 1, rs.Fields("年表示").Value)
                ' Calling ToString on the field value turns a DBNull into an empty string, so the
                ' names are never Nothing.
                CoName = rs.Fields("法人名").Value.ToString
                BranchOfficeName = rs.Fields("施設名").Value.ToString
                HeadMonth = If(IsDBNull(rs.Fields("期首月").Value), 4, rs.Fields("期首月").Value)
                HeadDay = If(IsDBNull(rs.Fields("期首日").Value), 1, rs.Fields("期首日").Value)
                EndMonth = If(IsDBNull(rs.Fields("期末月").Value), 3, rs.Fields("期末月").Value)
                EndDay = If(IsDBNull(rs.Fields("期末日").Value), 31, rs.Fields("期末日").Value)
                ConnectZaimu = rs.Fields("財務連結").Value
                OperateYear = If(IsDBNull(rs.Fields("処理年度").Value), 0, rs.Fields("処理年度").Value)
                Calc.Subsidy = If(IsDBNull(rs.Fields("補助金計算式").Value), 0, rs.Fields("補助金計算式").Value)
            Else
                '初期設定データの登録
                CoName = ""
                BranchOfficeName = ""
                With Calc
                    .AllCondition = False
                    .SyoukyakuType = 1
                    .UseLifeYear = 1
                    .Round = 0
                End With
                '年度の表示設定
                YearInputMode = enumYearInputMode.Gengou

                '-->1.5.50 UPDATE START 2012/01/23
                '決算月日設定
                HeadMonth = 4
                HeadDay = 1
                EndMonth = 3
                EndDay = 31

                ConnectZaimu = True
                ' Months 1 to 3 are treated as belonging to the year that started the previous
                ' April. For example, a run in February of year Y sets OperateYear to Y-1.
                If Today.Month >= 1 AndAlso Today.Month <= 3 Then
                    OperateYear = Today.Year - 1
                Else
                    OperateYear = Today.Year
                End If
                '-->1.5.50 UPDATE END

                rs.AddNew()
                ' Writing the row back means the next start reads it through the If branch instead
                ' of creating it again.
                rs.Fields("Code").Value = 1
                rs.Fields("個別計算").Value = Calc.AllCondition
                rs.Fields("償却方法").Value = Calc.SyoukyakuType
                rs.Fields("計算種別").Value = Calc.UseLifeYear
                rs.Fields("年表示").Value = YearInputMode
                rs.Fields("期首月").Value = HeadMonth
                rs.Fields("期首日").Value = HeadDay
                rs.Fields("期末月").Value = EndMonth
                rs.Fields("期末日").Value = EndDay
                rs.Fields("端数処理").Value = Calc.Round
                rs.Fields("財務連結").Value = ConnectZaimu
                rs.Fields("処理年度").Value = OperateYear
                ' Calc.Subsidy is not assigned in this branch, so what gets written is its current
                ' value, 0 at startup.
                rs.Fields("補助金計算式").Value = Calc.Subsidy
                rs.Update()
            End If
        Finally
            rs.Close()
            rs = Nothing
        End Try

        '財務固定コード
        sbtxt = New System.Text.StringBuilder
        ' The whole table is read once; the Filter calls below then pick out Codes 1 to 4 without
        ' re-querying.
        sbtxt.AppendLine("SELECT")
        sbtxt.AppendLine("  *")
        sbtxt.AppendLine("FROM")
        sbtxt.AppendLine("  M_財務固定コード")
        sbtxt.AppendLine("ORDER BY")
        sbtxt.AppendLine("  Code")

        rs = New ADODB.Recordset
        rs.Open(sbtxt.ToString, DB, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        Try
            If Not rs.EOF Then

                ' Setting Filter moves to the first matching record, so EOF becomes True when that
                ' Code has no row and the assignment is skipped. The same pattern repeats for
                ' Codes 2, 3 and 4.
                rs.Filter = "Code = 1"

                If Not rs.EOF Then
                    ' The name comes from the ZaimuKamoku array, not from this table. Only the two
                    ' codes are read from the row, and a null code becomes 0.
                    ZaimuKamoku_1.KamokuName = ZaimuKamoku(enumZaimuKamokuNo.GenkaSyoukyakuPos).KamokuName
                    ZaimuKamoku_1.KoteiCode = If(IsDBNull(rs.Fields("財務固定コード").Value), 0, rs.Fields("財務固定コード").Value)
                    ZaimuKamoku_1.KamokuCode = If(IsDBNull(rs.Fields("財務科目コード").Value), 0, rs.Fields("財務科目コード").Value)
                End If

                rs.Filter = "Code = 2"
                If Not rs.EOF Then
                    ZaimuKamoku_2.KamokuName = ZaimuKamoku(enumZaimuKamokuNo.KokkoHojokinTokubetuPos).KamokuName
                    ZaimuKamoku_2.KoteiCode = If(IsDBNull(rs.Fields("財務固定コード").Value), 0, rs.Fields("財務固定コード").Value)
                    ZaimuKamoku_2.KamokuCode = If(IsDBNull(rs.Fields("財務科目コード").Value), 0, rs.Fields("財務科目コード").Value)
                End If

                rs.Filter = "Code = 3"
                If Not rs.EOF Then
                    ZaimuKamoku_3.KamokuName = ZaimuKamoku(enumZaimuKamokuNo.TumitateTorikuzusiPos).KamokuName
                    ZaimuKamoku_3.KoteiCode = If(IsDBNull(rs.Fields("財務固定コード").Value), 0, rs.Fields("財務固定コード").Value)
                    ZaimuKamoku_3.KamokuCode = If(IsDBNull(rs.Fields("財務科目コード").Value), 0, rs.Fields("財務科目コード").Value)
                End If

                rs.Filter = "Code = 4"
                If Not rs.EOF Then
                    ZaimuKamoku_4.KamokuName = ZaimuKamoku(enumZaimuKamokuNo.TumitateJokyoPos).KamokuName
                    ZaimuKamoku_4.KoteiCode = If(IsDBNull(rs.Fields("財務固定コード").Value), 0, rs.Fields("財務固定コード").Value)
                    ZaimuKamoku_4.KamokuCode = If(IsDBNull(rs.Fields("財務科目コード").Value), 0, rs.Fields("財務科目コード").Value)
                End If
            End If
        Finally
            rs.Close()
            rs = Nothing
        End Try

    End Sub
    '**********************************************************************
    '*                                                                      
    '*     Subroutine Name : MainFormActive()
    '*                                                                      
    '*     機能 : MAIN 画面に移る時の操作
    '*                                                                      
    '*     引数 : 
    '*                                                                            
    '*     戻り値 : 
    '*                                                                     
    '*     備考 : 
    '*                                                                      
    '**********************************************************************
    Public Sub MainFormActive()
        ' Re-enables the menu panel, resets every menu button's background, and enables or
        ' disables the main menu from the current count of 経理 rows.
        Dim f As Integer

        '2008/03/21
        '-->1.5.56.8追加 start
        MDIForm.PanelBottuns.Enabled = True
        '-->1.5.56.8追加 end

        For f = 0 To BottunCount
            ' BottunCount is 5, so buttons 0 to 5 are reset.
            MDIForm.comMenu(f).BackColor = System.Drawing.SystemColors.Control
        Next

        '2008/04/08
        '-->1.5.58.8追加 start
        MDIForm.KeiriKubunCount = GetKeiriKubunCount()
        ' With no 経理 rows, the menu bar entries are disabled as well. This keeps them consistent
        ' with the screen controls, which are unusable in that state.
        If MDIForm.KeiriKubunCount = 0 Then
            '経理行数が０の時【各処理】が使用不可になっているため、メニューバーの【各処理】も使用不可にしておく（通常は、メニュー内の初期化は行われない為）
            MainMenuEnable(MDIForm, False)
        Else
            MainMenuEnable(MDIForm, True)
        End If
        '-->1.5.58.8追加 end

    End Sub
    '**********************************************************************
    '*                                                                      
    '*     Subroutine Name : SetRate()
    '*                                                                      
    '*     機能 : 定額法
    '*            定率法 償却率テーブル作成
    '*                                                                      
    '*     引数 : 
    '*                                                                            
    '*     戻り値 : 
    '*                                                                     
    '*     備考 : 
    '*     　　：転削によっては償却率がかわる為、都度償却率を参照する形へ対応(1.5.23)
    '*                                                                      
    '**********************************************************************
    Sub SetRate()

        Dim lStart As Integer
        Dim rs As ADODB.Recordset
        Dim sbtxt As System.Text.StringBuilder

        ' Clears every slot that is about to be loaded, so a life year with no M_償却率 row reads 0
        ' instead of a stale rate from an earlier call.
        For lStart = 2 To SYOUKYAKU_MAX
            FixedPrice(lStart) = 0
            FixedRate(lStart) = 0
            '2006-09-13追加-------------------------------------
            FixedPriceNew(lStart) = 0
            FixedRateNew(lStart) = 0
            '---------------------------------------------------
            '2008-04-07追加-------------------------------------
            FixedRateDep(lStart) = 0    '新定率法（改訂償却率）
            FixedRateAssure(lStart) = 0 '新定率法（保証率）
            '---------------------------------------------------
            'Add:1.5.56.9
            FixedRateNew2012(lStart) = 0
            FixedRateDep2012(lStart) = 0
            FixedRateAssure2012(lStart) = 0

        Next

        sbtxt = New System.Text.StringBuilder
        sbtxt.AppendLine("SELECT")
        sbtxt.AppendLine("  *")
        sbtxt.AppendLine("FROM")
        sbtxt.AppendLine("  M_償却率")

        rs = New ADODB.Recordset
        ' The table is read once; each life year is then located with Filter, which repositions to
        ' the first record matching that year.
        rs.Open(sbtxt.ToString, DB, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        Try
            If Not rs.EOF Then
                '2007-10-03修正------------------
                For lStart = 2 To SYOUKYAKU_MAX
                    '--------------------------------
                    rs.Filter = "耐用年数 = " & CStr(lStart)

                    ' When no row exists for this life year, all of its table entries stay at the
                    ' 0 set above.
                    If Not rs.EOF Then
                        FixedPrice(lStart) = If(IsDBNull(rs.Fields("定額法").Value), 0, rs.Fields("定額法").Value)
                        FixedRate(lStart) = If(IsDBNull(rs.Fields("定率法").Value), 0, rs.Fields("定率法").Value)
                        '2006-09-13追加---------------------------------------------------------------------------------------------
                        FixedPriceNew(lStart) = If(IsDBNull(rs.Fields("新定額法（償却率）").Value), 0, rs.Fields("新定額法（償却率）").Value)
                        FixedRateNew(lStart) = If(IsDBNull(rs.Fields("新定率法（償却率）").Value), 0, rs.Fields("新定率法（償却率）").Value)
                        '-----------------------------------------------------------------------------------------------------------
                        '2008-04-07追加---------------------------------------------------------------------------------------------
                        FixedRateDep(lStart) = If(IsDBNull(rs.Fields("新定率法（改定償却率）").Value), 0, rs.Fields("新定率法（改定償却率）").Value)
                        FixedRateAssure(lStart) = If(IsDBNull(rs.Fields("新定率法（保証率）").Value), 0, rs.Fields("新定率法（保証率）").Value)
                        '-----------------------------------------------------------------------------------------------------------
                        'Add:1.5.56.9
                        If Kaitei201204 Then
                            ' The H24 columns are read only while Kaitei201204 is True; otherwise
                            ' these three tables keep the 0 set above.
                            FixedRateNew2012(lStart) = If(IsDBNull(rs.Fields("新定率H24（償却率）").Value), 0, rs.Fields("新定率H24（償却率）").Value)
                            FixedRateDep2012(lStart) = If(IsDBNull(rs.Fields("新定率H24（改定償却率）").Value), 0, rs.Fields("新定率H24（改定償却率）").Value)
                            FixedRateAssure2012(lStart) = If(IsDBNull(rs.Fields("新定率H24（保証率）").Value), 0, rs.Fields("新定率H24（保証率）").Value)
                        End If
                    End If
                Next   'lStart
            End If
        Finally
            rs.Close()
            rs = Nothing
        End Try

    End Sub

    '**********************************************************************
    '*                                                                      
    '*     関数名 : SetShisanCombo(ByVal COMBO As ComboBox)
    '*                                                                      
    '*     機能 :  資産タイプ（基本財産・その他の固定資産（有形）等）コンボボックスデータセット
    '*                                                                      
    '*     引数 : ByVal COMBO As ComboBox データセットコンボボックス
    '*                                                                            
    '*     戻り値 : 
    '*                                                                     
    '*     備考 : 
    '*                                                                      
    '**********************************************************************
    Public Sub SetShisanCombo(ByVal combo As System.Windows.Forms.ComboBox) '-->1.5.66 UPDATE 2014.02.18
        ' Adds entries 1 to 3 of ShisanType; index 0 is skipped by starting at LBound + 1.
        Dim f As Integer
        For f = LBound(ShisanType) + 1 To UBound(ShisanType)
            ' The item data is the array index, so a selected item's data equals the 資産コード that
            ' GetShisanType and STD_Disp_Grid use.
            combo.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem(ShisanType(f), f))        '-->1.5.66 UPDATE 2014.02.18
        Next

    End Sub
    '********************************************************
    '* 償却方法取得関数   2006-09-13使用されていない
    '********************************************************
    Public Function GetMethod(ByVal MyIndex As Integer) As String
        ' 親会計区分の設定による場合  すべてを設定
        If Calc.AllCondition = True Then
            ' Overrides the caller's argument. For example, with AllCondition True and
            ' SyoukyakuType 3, the result is "定額法" for any MyIndex.
            MyIndex = Calc.SyoukyakuType
        End If
        ' Codes 1 to 5 map to method names; any other value, including 0, returns an empty string.
        Select Case MyIndex
            Case 1
                GetMethod = "旧定額法"
            Case 2
                GetMethod = "旧定率法"
            Case 3
                GetMethod = "定額法"
            Case 4
                GetMethod = "定率法250"
            Case 5
                GetMethod = "定率法200"
            Case Else
                GetMethod = ""
        End Select

    End Function

    ' 日付文字列取得関数
    ' Use : VB6関数Format
    '    Support: gggをVBNET関数に置き換えたとき、和暦表示できない。
    Public Function GetPrintDate(ByVal TargetDate As Date) As String
        ' The VB6 Format pattern "ggg" gives the era name and "e" gives the year within the era,
        ' which is why the VB6 compatibility Format is used instead of .NET formatting.
        Dim EraName As String = Microsoft.VisualBasic.Compatibility.VB6.Support.Format(TargetDate, "ggg", vbSunday, vbFirstJan1)
        Dim DayText As String, MonthText As String, EraYear As String
        EraYear = Microsoft.VisualBasic.Compatibility.VB6.Support.Format(TargetDate, "e", vbSunday, vbFirstJan1)
        MonthText = Month(TargetDate)
        DayText = Microsoft.VisualBasic.Day(TargetDate)
        ' Single-digit parts are padded to two characters with a leading space. For example, era
        ' year 5, month 4, day 1 become " 5", " 4" and " 1", which keeps printed dates aligned.
        EraYear = IIf(Len(EraYear) = 1, " " & EraYear, EraYear)
        MonthText = IIf(Len(MonthText) = 1, " " & MonthText, MonthText)
        DayText = IIf(Len(DayText) = 1, " " & DayText, DayText)
        GetPrintDate = EraName & " " & EraYear & "年" & MonthText & "月" & DayText & "日"
    End Function

    '*************************************************************************
    '*
    Public Sub STD_Disp_Grid(ByVal TargetGrid As AxMSFlexGridLib.AxMSFlexGrid, Optional ByVal ViewMode As Integer = 0)
        ' Fills the grid in two passes. The first pass adds 区分 1 科目 rows under a colored header
        ' row for each 資産コード. The second pass inserts each 区分 2 科目 below the row its 集計先コード points
        ' to.
        Dim ItemNo As Integer
        Dim Line As Integer
        Dim SyuRowColor(3) As Integer
        Dim rs As ADODB.Recordset
        Dim syo As String
        Dim sbtxt As System.Text.StringBuilder

        Dim col As Integer          '-->1.3.10.3 追加


        '　予じめ背景色設定
        SyuRowColor(0) = &HFFE0E0      '薄い水色
        SyuRowColor(1) = &HFFE0C0      '薄い青色
        SyuRowColor(2) = &HD5FFD5      '薄い緑色

        ' Clears the old contents before refilling; the row count is then reset by the Rows
        ' assignments below.
        TargetGrid.Clear()

        '資産マスタからの基本財産の読み込み
        sbtxt = New System.Text.StringBuilder
        ' Sorting by 資産コード is what makes the header-on-change logic below work: each asset type's
        ' rows arrive together, so one header is written per type.
        sbtxt.AppendLine("SELECT")
        sbtxt.AppendLine("  *")
        sbtxt.AppendLine("FROM")
        sbtxt.AppendLine("  M_科目")
        sbtxt.AppendLine("WHERE")
        sbtxt.AppendLine("  区分 = 1")
        sbtxt.AppendLine("ORDER BY")
        sbtxt.AppendLine("  資産コード,")
        sbtxt.AppendLine("  名称コード")

        rs = New ADODB.Recordset
        rs.Open(sbtxt.ToString, DB, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        Dim Lastvl, RowColorIndex As Integer

        Try
            If Not rs.EOF Then

                ' Data starts at row 1, leaving row 0 above it. Rows is raised just before each
                ' row is written, so the grid grows one row at a time.
                Line = 1
                With TargetGrid
                    .Rows = Line + 1

                    ' Starting Lastvl at 0 means the first record with a nonzero 資産コード gets a
                    ' header. A record with 資産コード 0 matches the start value, so it gets none.
                    Lastvl = 0
                    RowColorIndex = -1

                    Do Until rs.EOF
                        '資産コード
                        If Lastvl <> rs.Fields("資産コード").Value Then
                            .Rows = Line + 1
                            Lastvl = rs.Fields("資産コード").Value

                            '資産種別
                            .set_TextMatrix(Line, myColumn.ShisanTypeName, ShisanType(rs.Fields("資産コード").Value))

                            '小計欄はテキストとして「0」を入れる
                            .set_TextMatrix(Line, myColumn.Pset1Colum, "0")

                            ' RowColorIndex starts at -1, so the first header uses SyuRowColor(0) and
                            ' each later header takes the next entry. The index goes back to 0
                            ' once it reaches UBound(SyuRowColor).
                            RowColorIndex = RowColorIndex + 1
                            ' The header row takes the next color. Because this happens once per
                            ' 資産コード group, adjacent groups get different backgrounds.
                            SetRowColor(TargetGrid, SyuRowColor(RowColorIndex), Line)

                            'Windowsのスクロールのメモリが大きい場合、すべてが参照出来ない為
                            '配列を初期化する。
                            If RowColorIndex = UBound(SyuRowColor) Then
                                'MDI子に一旦スクロール情報を戻す
                                If TargetGrid.Name = "Page1Flex" Then
                                    ' Applied only to the grid named Page1Flex; for any other grid
                                    ' the color index simply restarts.
                                    MDIForm.ScrollInfoSetControl(ScrollNames.Page1Name)    '-->1.5.11 add
                                End If
                                RowColorIndex = 0
                            End If
                            ' The header occupies its own row. For example, two 科目 under 資産コード 1
                            ' and one under 2 fill rows 1 (header), 2, 3, 4 (header) and 5.
                            Line = Line + 1
                        End If

                        '行数の設定
                        .Rows = Line + 1
                        '科目コード
                        .set_TextMatrix(Line, myColumn.KamokuCode, rs.Fields("Code").Value)
                        '資産名
                        .set_TextMatrix(Line, myColumn.ShisanName, If(IsDBNull(rs.Fields("表示名称").Value), "", "　" & rs.Fields("表示名称").Value.ToString))
                        '区分
                        .set_TextMatrix(Line, myColumn.Category, rs.Fields("区分").Value)
                        '名称コード
                        .set_TextMatrix(Line, myColumn.ShisanCode, rs.Fields("名称コード").Value)

                        '償却種類
                        '
                        If ViewMode = 1 Then
                            ' Only ViewMode 1 fills column 4. A 償却種類 other than 0, 1 or 2 leaves
                            ' the cell empty.
                            Select Case CInt(rs.Fields("償却種類").Value)
                                Case 0                  ' === 2006/09/15 : 「償却資産」追記。
                                    .set_TextMatrix(Line, myColumn.SyoukyaSyurui, "償却資産")
                                Case 1
                                    .set_TextMatrix(Line, myColumn.SyoukyaSyurui, "非償却資産")
                                Case 2
                                    .set_TextMatrix(Line, myColumn.SyoukyaSyurui, "無形固定資産")
                            End Select
                        End If

                        '使用フレグ
                        If Not rs.Fields("使用").Value Then
                            ' A 科目 whose 使用 flag is False has every cell's text drawn in the
                            ' system control color, so it shows faded against the grid.
                            For col = 0 To .Cols - 1
                                .Row = Line
                                .Col = col
                                .CellForeColor = System.Drawing.SystemColors.Control
                            Next col
                        End If
                        rs.MoveNext()
                        ' Line moves past the row just written. Rows is raised only when the next
                        ' row is written, so no blank row is left after the last record.
                        Line = Line + 1
                    Loop 'まだあったら

                End With
            End If
        Finally
            rs.Close()
            rs = Nothing
        End Try

        '資産マスタからのその他の固定資産の読み込み
        sbtxt = New System.Text.StringBuilder
        ' Sorting by 集計先コード and then 名称コード, combined with GetTargertRow appending after existing
        ' children, places siblings under their parent in 名称コード order.
        sbtxt.AppendLine("SELECT")
        sbtxt.AppendLine("  *")
        sbtxt.AppendLine("FROM")
        sbtxt.AppendLine("  M_科目")
        sbtxt.AppendLine("WHERE")
        sbtxt.AppendLine("  M_科目.区分 = 2")
        sbtxt.AppendLine("ORDER BY")
        sbtxt.AppendLine("  M_科目.集計先コード,")
        sbtxt.AppendLine("  M_科目.名称コード")

        rs = New ADODB.Recordset
        rs.Open(sbtxt.ToString, DB, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        Try
            If Not rs.EOF Then

                Do Until rs.EOF

                    '償却種類の表示
                    syo = ""
                    If ViewMode = 1 Then    '-->1.3.10.3  ADD

                        Select Case rs.Fields("償却種類").Value
                            Case 0
                                syo = "償却資産"
                            Case 1
                                syo = "非償却資産"
                            Case 2
                                syo = "無形固定資産"
                        End Select

                    End If

                    ' Rows whose 集計先コード is null or not numeric are skipped and do not appear in
                    ' the grid.
                    If IsNumeric(rs.Fields("集計先コード").Value) Then
                        '行数の取得
                        ItemNo = GetTargertRow(TargetGrid, rs.Fields("集計先コード").Value)
                        If ItemNo >= 0 Then
                            With TargetGrid
                                ' AddItem takes tab-separated text for columns 0 to 4 and inserts
                                ' it at ItemNo, pushing later rows down. The two full-width spaces
                                ' indent these names one level deeper than the 区分 1 rows, which
                                ' get one.
                                .AddItem((rs.Fields("Code").Value & vbTab &
                                                  If(IsDBNull(rs.Fields("表示名称").Value), "", "　　" & rs.Fields("表示名称").Value.ToString) & vbTab &
                                                  rs.Fields("区分").Value & vbTab &
                                                  rs.Fields("名称コード").Value & vbTab &
                                                  syo), ItemNo)
                                ' Colors the row just inserted at ItemNo in the same way as in the
                                ' first pass.
                                If rs.Fields("使用").Value = False Then
                                    For col = 0 To .Cols - 1
                                        .Row = ItemNo
                                        .Col = col
                                        .CellForeColor = System.Drawing.SystemColors.Control
                                    Next col
                                End If
                            End With
                        End If
                    End If
                    rs.MoveNext()

                Loop 'まだあったら

            End If


        Finally
            rs.Close()
            rs = Nothing
        End Try

        ' Removes at most one trailing row whose name column (1) is empty, such as a row left with
        ' no text after Clear.
        If TargetGrid.Rows > 0 Then
            If TargetGrid.get_TextMatrix(TargetGrid.Rows - 1, 1) = "" Then
                TargetGrid.RemoveItem(TargetGrid.Rows - 1)
            End If
        End If

    End Sub

    '****************************************************************************
    '*   機能 : グリッドへの列色付け
    '*     Arguments:
    '*                  TargetGrid 付ける対象の固定コードグリッド
    '*                  Cor        色
    '*                  Row_i      対象の行
    '****************************************************************************
    Private Sub SetRowColor(ByVal TargetGrid As AxMSFlexGridLib.AxMSFlexGrid, ByVal Cor As Integer, ByVal Row_i As Integer)
        ' Sets CellBackColor one column at a time on row Row_i. Cor is an OLE color value
        ' converted through ColorTranslator.FromOle. The grid's current Row and Col are left on
        ' this row's last column.
        Dim cols As Integer

        TargetGrid.Row = Row_i
        For cols = 0 To TargetGrid.Cols - 1
            TargetGrid.Col = cols
            TargetGrid.CellBackColor = System.Drawing.ColorTranslator.FromOle(Cor)
        Next cols

    End Sub

    '**********************************************************
    '* 集計先コードのある行数の検索
    '* ※ただし　「資産タイプ（基本財産・その他の固定資産有・その他の固定資産無）毎に」
    Private Function GetTargertRow(ByVal TargetGrid As AxMSFlexGridLib.AxMSFlexGrid, ByVal TotalCode As Integer) As Integer
        ' Finds the insertion point for a child of TotalCode: the row after the parent whose
        ' column 0 equals TotalCode, skipped forward past directly following rows whose column 2
        ' is "2". For example, a parent at row 3 with rows 4 and 5 marked "2" and row 6 not marked
        ' returns 6.
        Dim Row_i As Integer

        For Row_i = 1 To TargetGrid.Rows - 1
            If IsNumeric(TargetGrid.get_TextMatrix(Row_i, 0)) Then
                ' With Option Strict Off, the cell text is converted and compared as a number, so
                ' the text "10" matches a TotalCode of 10.
                If TargetGrid.get_TextMatrix(Row_i, 0) = CDbl(TotalCode) Then
                    Row_i = Row_i + 1
                    'Alter:1.5.52 2011/11/02
                    If Row_i < TargetGrid.Rows Then
                        If TargetGrid.get_TextMatrix(Row_i, 2) = CStr(myKubun.KeiriKubun) Then
                            ' Walks forward until a row's column 2 is not "2" or the grid ends.
                            ' Header rows hold "0" in column 2, so they stop the walk. If the
                            ' parent's children run to the last row, the result is
                            ' TargetGrid.Rows.
                            Do While True
                                Row_i = Row_i + 1
                                'Alter:1.5.52 2011/11/02
                                If Row_i < TargetGrid.Rows Then
                                    If TargetGrid.get_TextMatrix(Row_i, 2) <> CStr(myKubun.KeiriKubun) Then
                                        GoTo Get_OK
                                    End If
                                Else
                                    GoTo Get_OK
                                End If
                                If TargetGrid.get_TextMatrix(Row_i, 2) <> CStr(myKubun.KeiriKubun) Then
                                    Exit Do
                                End If
                            Loop
Get_OK:
                        End If
                    End If
                    ' Only the first matching parent row is used.
                    Exit For
                End If
            End If
        Next Row_i
        ' When no row matches, the For loop finishes with Row_i one past its limit, so the result
        ' is TargetGrid.Rows.
        GetTargertRow = Row_i

    End Function

    '*******************************************************************
    '*   機能 : 科目テーブルの作成
    '*******************************************************************
    Public Function BuildKamokuTable() As Boolean
        ' Rebuilds TEMP_科目 on every call. It holds each M_科目 row whose Code is used as some
        ' 集計先コード, or every M_科目 row when no 集計先コード is set at all.
        BuildKamokuTable = False
        Const myTableName As String = "TEMP_科目"

        Dim myCatalog As New ADOX.Catalog
        Dim rs, rs2, rs3 As ADODB.Recordset
        Dim sbtxt As System.Text.StringBuilder

        'テーブルの作成
        If Not TableExist(myCatalog, myTableName) Then
            sbtxt = New System.Text.StringBuilder
            sbtxt.AppendLine("CREATE TABLE TEMP_科目(")
            sbtxt.AppendLine("  Code LONG NOT NULL,")
            sbtxt.AppendLine("  資産コード LONG NOT NULL,")
            sbtxt.AppendLine("  表示名称 TEXT(50) NULL")
            sbtxt.AppendLine(")")
            ' The table is created only when TableExist reports it missing, so later calls reuse
            ' the existing table.
            DB.Execute(sbtxt.ToString, , -1)
        End If
        myCatalog = Nothing
        '
        sbtxt = New System.Text.StringBuilder
        ' Emptied on every call, so the table holds only this run's rows.
        sbtxt.AppendLine("DELETE * FROM TEMP_科目")
        DB.Execute(sbtxt.ToString, , -1)

        '
        sbtxt = New System.Text.StringBuilder
        sbtxt.AppendLine("SELECT")
        sbtxt.AppendLine("  *")
        sbtxt.AppendLine("FROM")
        sbtxt.AppendLine("  TEMP_科目")

        rs3 = New ADODB.Recordset
        ' A keyset cursor with a pessimistic lock is used so rows can be added with AddNew and
        ' Update.
        rs3.Open(sbtxt.ToString, DB, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockPessimistic)

        sbtxt = New System.Text.StringBuilder
        sbtxt.AppendLine("SELECT")
        sbtxt.AppendLine("  Code,")
        sbtxt.AppendLine("  資産コード,")
        sbtxt.AppendLine("  表示名称")
        sbtxt.AppendLine("FROM")
        sbtxt.AppendLine("  M_科目")
        sbtxt.AppendLine("ORDER BY")
        sbtxt.AppendLine("  M_科目.Code")

        rs = New ADODB.Recordset
        rs.Open(sbtxt.ToString, DB, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        Try

            ' When M_科目 is empty, a message is shown, TEMP_科目 stays empty and the function still
            ' returns True.
            If Not rs.EOF Then
                '
                sbtxt = New System.Text.StringBuilder
                ' Distinct non-null 集計先コード values; these are the Codes that have children pointing
                ' at them.
                sbtxt.AppendLine("SELECT")
                sbtxt.AppendLine("  集計先コード")
                sbtxt.AppendLine("FROM")
                sbtxt.AppendLine("  M_科目")
                sbtxt.AppendLine("GROUP BY")
                sbtxt.AppendLine("  集計先コード")
                sbtxt.AppendLine("HAVING")
                sbtxt.AppendLine("  集計先コード IS NOT NULL")
                sbtxt.AppendLine("ORDER BY")
                sbtxt.AppendLine("  集計先コード")

                rs2 = New ADODB.Recordset
                rs2.Open(sbtxt.ToString, DB, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                Try
                    If Not rs2.EOF Then
                        Do
                            ' Filter keeps only this Code among the 集計先コード values. For example,
                            ' with Codes 10, 11 and 20 and 集計先コード values {10}, only Code 10 is
                            ' copied.
                            rs2.Filter = "集計先コード = " & rs.Fields("Code").Value
                            If Not rs2.EOF Then
                                rs3.AddNew()
                                rs3.Fields("Code").Value = rs.Fields("Code").Value
                                rs3.Fields("資産コード").Value = rs.Fields("資産コード").Value
                                rs3.Fields("表示名称").Value = rs.Fields("表示名称").Value
                                rs3.Update()
                            End If
                            rs.MoveNext()
                        Loop Until rs.EOF
                    Else
                        ' With no 集計先コード anywhere in M_科目, every 科目 is copied.
                        Do
                            rs3.AddNew()
                            rs3.Fields("Code").Value = rs.Fields("Code").Value
                            rs3.Fields("資産コード").Value = rs.Fields("資産コード").Value
                            rs3.Fields("表示名称").Value = rs.Fields("表示名称").Value
                            rs3.Update()
                            rs.MoveNext()
                        Loop Until rs.EOF
                    End If
                Finally
                    ' rs2 is closed here, in its own Finally; rs and rs3 are closed by the outer
                    ' Finally, including when rs2 was never opened.
                    rs2.Close()
                    rs2 = Nothing
                End Try

            Else
                MsgBox("科目が設定されていませんでした。", MsgBoxStyle.Exclamation, "科目テーブル作成関数")
            End If
        Finally
            rs.Close()
            rs = Nothing

            rs3.Close()
            rs3 = Nothing
        End Try
        '
        '
        BuildKamokuTable = True

    End Function

    ''' <summary>
    ''' Returns the MdiClient control that hosts a form's MDI children, or Nothing when f is Nothing
    ''' or no MdiClient is among its direct controls.
    ''' </summary>
    Public Function GetMdiClient(ByVal f As Form) As MdiClient
        If f Is Nothing Then
            Return Nothing
        End If

        ' Only f's top-level Controls collection is searched; nested containers are not searched.
        For Each c As Control In f.Controls
            If TypeOf c Is MdiClient Then
                ' With Option Strict Off, the Control is converted to MdiClient implicitly; the
                ' type check above guarantees the conversion succeeds.
                Return c
            End If
        Next

        Return Nothing
    End Function

End Module
