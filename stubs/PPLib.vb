' Stand-in for PPLib, the preview window of the report engine: frmPreview with its ViewerControl1.
' It shows the pages of an AdvanceSoftware.VBReport7 ReportDocument one at a time, drawn as a
' table of the cell texts, pages with 前へ/次へ, and saves the filled workbook as SpreadsheetML
' (保存). No printer is driven.
Imports AdvanceSoftware.VBReport7
Imports AdvanceSoftware.VBReport7.Utility

Namespace Global.PPLib

    ''' <summary>The preview window.</summary>
    Public Class frmPreview
        Inherits Form

        Public ViewerControl1 As ViewerControl
        Private ReadOnly btnPrev As New Button With {.Name = "btnPrev", .Text = "前へ", .AutoSize = True}
        Private ReadOnly btnNext As New Button With {.Name = "btnNext", .Text = "次へ", .AutoSize = True}
        Private ReadOnly lblPage As New Label With {.Name = "lblPage", .AutoSize = True, .Padding = New Padding(8, 8, 8, 0)}
        Private ReadOnly btnSave As New Button With {.Name = "btnSave", .Text = "保存", .AutoSize = True}
        Private ReadOnly btnClose As New Button With {.Name = "btnClose", .Text = "閉じる", .AutoSize = True}
        Private _title As String = ""
        Private _totalPage As Integer

        Public Sub New()
            Text = "印刷プレビュー"
            Size = New Size(1000, 720)
            StartPosition = FormStartPosition.CenterParent
            ViewerControl1 = New ViewerControl With {.Name = "ViewerControl1", .Dock = DockStyle.Fill}
            Dim bar As New FlowLayoutPanel With {.Dock = DockStyle.Top, .Height = 36, .Padding = New Padding(4)}
            bar.Controls.AddRange(New Control() {btnPrev, btnNext, lblPage, btnSave, btnClose})
            Controls.Add(ViewerControl1)
            Controls.Add(bar)
            CancelButton = btnClose
            AddHandler btnPrev.Click, Sub() ViewerControl1.PageNumber -= 1
            AddHandler btnNext.Click, Sub() If ViewerControl1.PageNumber < PageCount() Then ViewerControl1.PageNumber += 1
            AddHandler btnSave.Click, AddressOf SaveWorkbook
            AddHandler btnClose.Click, Sub() Close()
            AddHandler ViewerControl1.PageChanged, Sub() ShowPageState()
            ShowPageState()
        End Sub

        ''' <summary>The title of the report, shown in the caption and offered as the file name.</summary>
        Public Property DocumentTitle As String
            Get
                Return _title
            End Get
            Set(ByVal value As String)
                _title = If(value, "")
                Text = "印刷プレビュー - " & _title
            End Set
        End Property

        ''' <summary>The number of pages to show (at most the document's); 0 shows them all.</summary>
        Public Property TotalPage As Integer
            Get
                Return _totalPage
            End Get
            Set(ByVal value As Integer)
                _totalPage = value
                ShowPageState()
            End Set
        End Property

        Private Function PageCount() As Integer
            Dim n = If(ViewerControl1.Document Is Nothing, 0, ViewerControl1.Document.PageCount)
            Return If(_totalPage > 0, Math.Min(_totalPage, n), n)
        End Function

        Private Sub ShowPageState()
            lblPage.Text = ViewerControl1.PageNumber & " / " & PageCount() & " ページ"
            btnPrev.Enabled = ViewerControl1.PageNumber > 1
            btnNext.Enabled = ViewerControl1.PageNumber < PageCount()
            btnSave.Enabled = PageCount() > 0
        End Sub

        Private Sub SaveWorkbook()
            Using dlg As New SaveFileDialog With {
                .Filter = "XML スプレッドシート (*.xml)|*.xml|Excel ブック (*.xls)|*.xls",
                .FileName = _title, .DefaultExt = "xml", .AddExtension = True}
                If dlg.ShowDialog(Me) <> DialogResult.OK Then Return
                Try
                    ViewerControl1.Document.Save(dlg.FileName)
                Catch ex As Exception When TypeOf ex Is IO.IOException OrElse TypeOf ex Is UnauthorizedAccessException
                    MessageBox.Show(Me, ex.Message, Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            End Using
        End Sub
    End Class

    ''' <summary>Draws one page of a ReportDocument as a table of its cell texts.</summary>
    Public Class ViewerControl
        Inherits ScrollableControl

        Private Const PageMargin As Integer = 20
        Private Const PixelsPerPoint As Single = 96.0F / 72.0F
        Private _document As ReportDocument
        Private _page As Integer

        Public Event PageChanged As EventHandler

        Public Sub New()
            DoubleBuffered = True
            ResizeRedraw = True
            AutoScroll = True
            BackColor = Color.Gray
        End Sub

        ''' <summary>The filled pages to show; setting it shows the first page.</summary>
        Public Property Document As ReportDocument
            Get
                Return _document
            End Get
            Set(ByVal value As ReportDocument)
                _document = value
                _page = 0
                PageNumber = 1
            End Set
        End Property

        Public Sub Clear()
            Document = Nothing
        End Sub

        ''' <summary>The page shown, from 1; 0 when there is none.</summary>
        Public Property PageNumber As Integer
            Get
                Return _page
            End Get
            Set(ByVal value As Integer)
                Dim count = If(_document Is Nothing, 0, _document.PageCount)
                _page = Math.Max(Math.Min(value, count), If(count = 0, 0, 1))
                Dim p = CurrentPage()
                AutoScrollPosition = Point.Empty
                AutoScrollMinSize = If(p Is Nothing, Size.Empty,
                    New Size(CInt(Edges(p.ColumnCount, AddressOf p.ColumnWidth).Last()) + PageMargin,
                             CInt(Edges(p.RowCount, AddressOf p.RowHeight).Last()) + PageMargin))
                Invalidate()
                RaiseEvent PageChanged(Me, EventArgs.Empty)
            End Set
        End Property

        Private Function CurrentPage() As ReportPage
            Return If(_page = 0, Nothing, _document.Pages(_page - 1))
        End Function

        ''' <summary>The pixel positions of the edges of columns (or rows) 1..count.</summary>
        Private Shared Function Edges(ByVal count As Integer, ByVal size As Func(Of Integer, Double)) As Single()
            Dim e(count) As Single
            e(0) = PageMargin
            For i = 1 To count
                e(i) = e(i - 1) + CSng(size(i)) * PixelsPerPoint
            Next
            Return e
        End Function

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim p = CurrentPage()
            If p Is Nothing Then Return
            Dim g = e.Graphics
            g.TranslateTransform(AutoScrollPosition.X, AutoScrollPosition.Y)
            Dim xs = Edges(p.ColumnCount, AddressOf p.ColumnWidth)
            Dim ys = Edges(p.RowCount, AddressOf p.RowHeight)
            g.FillRectangle(Brushes.White, PageMargin, PageMargin, xs.Last() - PageMargin, ys.Last() - PageMargin)
            Using pen As New Pen(Color.Gainsboro)
                For Each x In xs
                    g.DrawLine(pen, x, PageMargin, x, ys.Last())
                Next
                For Each y In ys
                    g.DrawLine(pen, PageMargin, y, xs.Last(), y)
                Next
            End Using
            For Each kv In p.Cells
                Dim cell = kv.Value
                If cell.Text = "" Then Continue For
                Dim r = ReportPage.RowOf(kv.Key), c = ReportPage.ColOf(kv.Key)
                Dim right = xs(Math.Min(c + cell.MergeAcross, xs.Length - 1))
                Dim rect As New RectangleF(xs(c - 1) + 2, ys(r - 1), right - xs(c - 1) - 4, ys(r) - ys(r - 1))
                If cell.MergeAcross > 0 Then g.FillRectangle(Brushes.White, rect)
                Using sf As New StringFormat(StringFormatFlags.NoWrap Or StringFormatFlags.NoClip) With {.LineAlignment = StringAlignment.Center, .Trimming = StringTrimming.EllipsisCharacter}
                    sf.Alignment = TextAlignment(cell)
                    g.DrawString(cell.Text, Font, Brushes.Black, rect, sf)
                End Using
            Next
        End Sub

        ''' <summary>The cell's own alignment, else its style's, else numbers right and text left.</summary>
        Private Function TextAlignment(ByVal cell As ReportCell) As StringAlignment
            Dim h As String
            If cell.Alignment.HasValue Then
                h = cell.Alignment.Value.ToString()
            Else
                h = SpreadsheetMl.StyleHorizontal(_document, cell.StyleID)
            End If
            Select Case h
                Case "Center", "CenterAcrossSelection" : Return StringAlignment.Center
                Case "Right" : Return StringAlignment.Far
                Case "Left" : Return StringAlignment.Near
            End Select
            Return If(cell.DataType = "Number", StringAlignment.Far, StringAlignment.Near)
        End Function
    End Class

End Namespace
