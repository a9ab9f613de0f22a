Imports System.IO
Imports System.Threading

''' <summary>
''' Shared set-up for the tests: a fresh copy of the built SYOUKYAKU.MDB opened the way Main opens it,
''' the main window, and answers to the program's message boxes.
''' </summary>
Friend Module TestSupport

    ''' <summary>Copies the built database into a new folder, opens it and runs Main's start-up steps.</summary>
    Public Function OpenNewDb() As String
        CloseDb()
        Dim folder As String = Path.Combine(Path.GetTempPath(), "genka_" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(folder)
        Dim file As String = Path.Combine(folder, GENKA_DBNAME)
        IO.File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, GENKA_DBNAME), file)
        mdbName = file
        DB = New ADODB.Connection
        DB.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & mdbName)
        Calc = New T_Calc
        DB_Update()
        DbKaitei200704Data()
        Kaitei201204 = DbKaitei201204Data()
        SetKihon()
        SetRate()
        ' Main sets these inline.
        ShisanType = {"", "基本財産", "その他の固定資産(有形固定資産)", "その他の固定資産(無形固定資産)"}
        ShisanGokeiType = {"", "基本財産", "その他の固定資産(有形固定資産)", "その他の固定資産(無形固定資産)", "その他の固定資産", "基本財産及びその他の固定資産"}
        SurvivalRate = {0D, 0.1D, 0.05D, 0D, 99D}
        Return file
    End Function

    Public Sub CloseDb()
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList
            f.Dispose()
        Next
        If DB IsNot Nothing AndAlso DB.State <> ADODB.ObjectStateEnum.adStateClosed Then DB.Close()
    End Sub

    ''' <summary>Runs one SQL statement on the program's connection.</summary>
    Public Sub Exec(ByVal sql As String)
        DB.Execute(sql)
    End Sub

    ''' <summary>Reads one value with the program's connection.</summary>
    Public Function Scalar(ByVal sql As String) As Object
        Dim rs As New ADODB.Recordset
        rs.Open(sql, DB)
        Try
            Return If(rs.EOF, Nothing, rs.Fields(0).Value)
        Finally
            rs.Close()
        End Try
    End Function

    ''' <summary>Shows the main window as Main does and makes it ModuleShare.MDIForm.</summary>
    Public Function ShowMainForm() As MDIFormMain
        Dim f As New MDIFormMain
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    ''' <summary>
    ''' Answers the next message boxes: each text in order is the caption of the button to click.
    ''' The texts the boxes showed are collected in Shown.
    ''' </summary>
    Public Class MsgBoxAnswers
        Implements IDisposable
        Public ReadOnly Shown As New List(Of String)
        Private ReadOnly _answers As Queue(Of String)
        Private WithEvents _timer As New System.Windows.Forms.Timer With {.Interval = 100}

        Public Sub New(ParamArray answers() As String)
            _answers = New Queue(Of String)(answers)
            _timer.Start()
        End Sub

        Private Sub Tick(ByVal sender As Object, ByVal e As EventArgs) Handles _timer.Tick
            For Each f As Form In Application.OpenForms
                If f.Modal AndAlso f.GetType.Name = "MessageBoxForm" AndAlso f.Visible Then
                    Shown.Add(f.Text & ":" & MessageText(f))
                    Dim answer As String = If(_answers.Count > 0, _answers.Dequeue, "OK")
                    For Each b As Button In f.Controls.OfType(Of Button)()
                        If b.Text.Contains(answer) Then
                            b.PerformClick()
                            Exit Sub
                        End If
                    Next
                    Throw New InvalidOperationException("No button " & answer & " in " & f.Text & ": " & String.Join(",", f.Controls.OfType(Of Button)().Select(Function(x) x.Text)))
                End If
            Next
        End Sub

        Private Shared Function MessageText(ByVal f As Form) As String
            Dim fi = f.GetType.GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            Return If(fi Is Nothing, "", CStr(fi.GetValue(f)))
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            _timer.Stop()
            _timer.Dispose()
        End Sub
    End Class

    ''' <summary>Runs an action on each form of type T that shows from now on (a modal dialog), from a timer.</summary>
    Public Class OnDialog(Of T As Form)
        Implements IDisposable
        Public Count As Integer
        Private ReadOnly _action As Action(Of T, Integer)
        Private ReadOnly _done As New HashSet(Of Form)
        Private _error As Exception
        Private WithEvents _timer As New System.Windows.Forms.Timer With {.Interval = 100}

        Public Sub New(ByVal action As Action(Of T, Integer))
            _action = action
            _done.UnionWith(Application.OpenForms.OfType(Of T)())
            _timer.Start()
        End Sub

        Private Sub Tick(ByVal sender As Object, ByVal e As EventArgs) Handles _timer.Tick
            For Each f In Application.OpenForms.OfType(Of T)().ToList()
                If f.Visible AndAlso _done.Add(f) Then
                    Count += 1
                    Try
                        _action(f, Count)
                    Catch ex As Exception
                        _error = ex
                        f.Close()
                    End Try
                End If
            Next
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            _timer.Dispose()
            If _error IsNot Nothing Then Throw New Exception("In " & GetType(T).Name, _error)
        End Sub
    End Class

    ''' <summary>Clicks a print button and returns the pages of the preview it shows, closing it; Nothing when none shows.</summary>
    Public Function PrintAndRead(ByVal button As Button) As AdvanceSoftware.VBReport7.ReportDocument
        Dim doc As AdvanceSoftware.VBReport7.ReportDocument = Nothing
        Using New OnDialog(Of PPLib.frmPreview)(Sub(p, n)
                                                     doc = p.ViewerControl1.Document
                                                     p.Close()
                                                 End Sub)
            button.PerformClick()
        End Using
        Return doc
    End Function

End Module
