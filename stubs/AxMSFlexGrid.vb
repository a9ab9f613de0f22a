' Stands in for the MSFlexGrid ActiveX control (MSFLXGRD.OCX) as the upgraded forms host it:
' AxMSFlexGridLib.AxMSFlexGrid with its KeyPress event type, and the MSFlexGridLib enums. The grid
' is a Control that keeps the FlexGrid model (rows, columns, fixed row and column, current cell and
' selection, sizes in twips) and draws itself.
Imports System.ComponentModel

Namespace Global.MSFlexGridLib

    ''' <summary>CellAlignment values. General puts numbers right and other text left.</summary>
    Public Enum AlignmentSettings
        flexAlignLeftTop = 0
        flexAlignLeftCenter = 1
        flexAlignLeftBottom = 2
        flexAlignCenterTop = 3
        flexAlignCenterCenter = 4
        flexAlignCenterBottom = 5
        flexAlignRightTop = 6
        flexAlignRightCenter = 7
        flexAlignRightBottom = 8
        flexAlignGeneral = 9
    End Enum

    ''' <summary>
    ''' Only the free and by-row modes are defined here, while the library enum also has
    ''' flexSelectionByColumn = 2, so code that selects whole columns has no value to pass in this
    ''' stub.
    ''' </summary>
    Public Enum SelectionModeSettings
        flexSelectionFree = 0
        flexSelectionByRow = 1
    End Enum

End Namespace

Namespace Global.AxMSFlexGridLib

    Public Class DMSFlexGridEvents_KeyPressEvent
        Public keyAscii As Short

        Public Sub New(ByVal keyAscii As Short)
            Me.keyAscii = keyAscii
        End Sub
    End Class

    Public Delegate Sub DMSFlexGridEvents_KeyPressEventHandler(ByVal sender As Object, ByVal e As DMSFlexGridEvents_KeyPressEvent)

    ''' <summary>
    ''' The grid model and drawing, with the method forms get_TextMatrix/set_TextMatrix,
    ''' set_ColWidth and set_RowHeight. The property forms are in AxMSFlexGrid, because a VB
    ''' property implicitly declares get_/set_ methods of the same names in its own class.
    ''' </summary>
    Public Class AxMSFlexGridBase
        Inherits Control
        Implements ISupportInitialize

        Public Event ClickEvent As EventHandler
        Public Event DblClick As EventHandler
        Public Event RowColChange As EventHandler
        Public Event KeyPressEvent As DMSFlexGridEvents_KeyPressEventHandler

        Private Const TwipsPerPixel As Integer = 15

        Private Class Cell
            Public Text As String = ""
            Public BackColor As Color = Color.Empty
            Public ForeColor As Color = Color.Empty
            Public Alignment As Short = MSFlexGridLib.AlignmentSettings.flexAlignGeneral
        End Class

        Private Class GridRow
            Public Height As Integer            ' twips; -1 follows the font
            Public ReadOnly Cells As New List(Of Cell)
        End Class

        Private ReadOnly _rows As New List(Of GridRow)
        Private ReadOnly _colWidths As New List(Of Integer)  ' twips
        Private _defaultRowHeight As Integer = -1
        Private _defaultColWidth As Integer = 960
        Private _fixedRows As Integer = 1
        Private _fixedCols As Integer = 1
        Private _row As Integer = 1
        Private _col As Integer = 1
        Private _rowSel As Integer = 1
        Private _colSel As Integer = 1
        Private _topRow As Integer = 1
        Private _leftCol As Integer = 1
        Private _selectionMode As MSFlexGridLib.SelectionModeSettings = MSFlexGridLib.SelectionModeSettings.flexSelectionFree
        Private _dragging As Boolean
        Private _scrolling As Boolean
        Private ReadOnly _vbar As New VScrollBar()
        Private ReadOnly _hbar As New HScrollBar()

        Public Sub New()
            SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or
                     ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or
                     ControlStyles.Selectable, True)
            BackColor = SystemColors.Window
            ForeColor = SystemColors.WindowText
            _vbar.Visible = False
            _hbar.Visible = False
            _vbar.TabStop = False
            _hbar.TabStop = False
            AddHandler _vbar.ValueChanged, AddressOf OnScrollBar
            AddHandler _hbar.ValueChanged, AddressOf OnScrollBar
            Controls.Add(_vbar)
            Controls.Add(_hbar)
            Rows = 2
            Cols = 2
        End Sub

        ''' <summary>The designers assign the ActiveX state from resources; it is accepted and not used.</summary>
        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public Property OcxState As AxHost.State

        Public Property Rows As Integer
            Get
                Return _rows.Count
            End Get
            Set(ByVal value As Integer)
                If value < 0 Then Throw New ArgumentOutOfRangeException("Rows")
                If value < _rows.Count Then _rows.RemoveRange(value, _rows.Count - value)
                While _rows.Count < value
                    _rows.Add(NewRow())
                End While
                AfterResize()
            End Set
        End Property

        Public Property Cols As Integer
            Get
                Return _colWidths.Count
            End Get
            Set(ByVal value As Integer)
                If value < 0 Then Throw New ArgumentOutOfRangeException("Cols")
                If value < _colWidths.Count Then _colWidths.RemoveRange(value, _colWidths.Count - value)
                While _colWidths.Count < value
                    _colWidths.Add(_defaultColWidth)
                End While
                For Each r As GridRow In _rows
                    If value < r.Cells.Count Then r.Cells.RemoveRange(value, r.Cells.Count - value)
                    While r.Cells.Count < value
                        r.Cells.Add(New Cell())
                    End While
                Next
                AfterResize()
            End Set
        End Property

        ''' <summary>Rows at the top that do not scroll and are drawn grey; never more than Rows.</summary>
        Public Property FixedRows As Integer
            Get
                Return Math.Min(_fixedRows, Rows)
            End Get
            Set(ByVal value As Integer)
                _fixedRows = Math.Max(0, value)
                AfterResize()
            End Set
        End Property

        Public Property FixedCols As Integer
            Get
                Return Math.Min(_fixedCols, Cols)
            End Get
            Set(ByVal value As Integer)
                _fixedCols = Math.Max(0, value)
                AfterResize()
            End Set
        End Property

        ''' <summary>The current row. Setting it collapses the selection to the current cell.</summary>
        Public Property Row As Integer
            Get
                Return _row
            End Get
            Set(ByVal value As Integer)
                CheckRow(value)
                MoveTo(value, _col, False)
            End Set
        End Property

        Public Property Col As Integer
            Get
                Return _col
            End Get
            Set(ByVal value As Integer)
                CheckCol(value)
                MoveTo(_row, value, False)
            End Set
        End Property

        ''' <summary>The other corner of the selection, which runs from Row/Col to RowSel/ColSel.</summary>
        Public Property RowSel As Integer
            Get
                Return _rowSel
            End Get
            Set(ByVal value As Integer)
                CheckRow(value)
                _rowSel = value
                Invalidate()
            End Set
        End Property

        Public Property ColSel As Integer
            Get
                Return _colSel
            End Get
            Set(ByVal value As Integer)
                CheckCol(value)
                _colSel = value
                Invalidate()
            End Set
        End Property

        ''' <summary>The first scrolling row on view; kept between FixedRows and the last full page.</summary>
        Public Property TopRow As Integer
            Get
                Return _topRow
            End Get
            Set(ByVal value As Integer)
                _topRow = Math.Max(FixedRows, Math.Min(value, MaxTopRow()))
                UpdateScrollBars()
                Invalidate()
            End Set
        End Property

        Public Property SelectionMode As MSFlexGridLib.SelectionModeSettings
            Get
                Return _selectionMode
            End Get
            Set(ByVal value As MSFlexGridLib.SelectionModeSettings)
                _selectionMode = value
                Invalidate()
            End Set
        End Property

        ''' <summary>Text of the current cell.</summary>
        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public Overrides Property Text As String
            Get
                If _rows.Count = 0 OrElse _colWidths.Count = 0 Then Return ""
                Return CellAt(_row, _col).Text
            End Get
            Set(ByVal value As String)
                CellAt(_row, _col).Text = If(value, "")
                Invalidate()
            End Set
        End Property

        ''' <summary>Background of the fixed rows and columns.</summary>
        Public Property BackColorFixed As Color = SystemColors.Control

        Public Property CellBackColor As Color
            Get
                Dim c As Color = CellAt(_row, _col).BackColor
                Return If(c.IsEmpty, BackColor, c)
            End Get
            Set(ByVal value As Color)
                CellAt(_row, _col).BackColor = value
                Invalidate()
            End Set
        End Property

        Public Property CellForeColor As Color
            Get
                Dim c As Color = CellAt(_row, _col).ForeColor
                Return If(c.IsEmpty, ForeColor, c)
            End Get
            Set(ByVal value As Color)
                CellAt(_row, _col).ForeColor = value
                Invalidate()
            End Set
        End Property

        ''' <summary>An AlignmentSettings value for the current cell.</summary>
        Public Property CellAlignment As Short
            Get
                Return CellAt(_row, _col).Alignment
            End Get
            Set(ByVal value As Short)
                CellAt(_row, _col).Alignment = value
                Invalidate()
            End Set
        End Property

        Public Function get_TextMatrix(ByVal Row As Integer, ByVal Col As Integer) As String
            Return CellAt(Row, Col).Text
        End Function

        Public Sub set_TextMatrix(ByVal Row As Integer, ByVal Col As Integer, ByVal Value As String)
            CellAt(Row, Col).Text = If(Value, "")
            Invalidate()
        End Sub

        ''' <summary>Column width in twips; -1 gives the width new columns get.</summary>
        Protected Function get_ColWidth(ByVal Col As Integer) As Integer
            If Col = -1 Then Return _defaultColWidth
            CheckCol(Col)
            Return _colWidths(Col)
        End Function

        ''' <summary>Sets a column's width in twips; column -1 sets every column and the default.</summary>
        Public Sub set_ColWidth(ByVal Col As Integer, ByVal Width As Integer)
            If Col = -1 Then
                _defaultColWidth = Width
                For i As Integer = 0 To _colWidths.Count - 1
                    _colWidths(i) = Width
                Next
            Else
                CheckCol(Col)
                _colWidths(Col) = Width
            End If
            AfterResize()
        End Sub

        Protected Function get_RowHeight(ByVal Row As Integer) As Integer
            Dim h As Integer = _defaultRowHeight
            If Row <> -1 Then
                CheckRow(Row)
                h = _rows(Row).Height
            End If
            Return If(h < 0, (Font.Height + 4) * TwipsPerPixel, h)
        End Function

        ''' <summary>Sets a row's height in twips; row -1 sets every row and the height of rows added later.</summary>
        Public Sub set_RowHeight(ByVal Row As Integer, ByVal Height As Integer)
            If Row = -1 Then
                _defaultRowHeight = Height
                For Each r As GridRow In _rows
                    r.Height = Height
                Next
            Else
                CheckRow(Row)
                _rows(Row).Height = Height
            End If
            AfterResize()
        End Sub

        ''' <summary>Clears the text and cell colours and alignment of every cell; sizes stay.</summary>
        Public Sub Clear()
            For Each r As GridRow In _rows
                For i As Integer = 0 To r.Cells.Count - 1
                    r.Cells(i) = New Cell()
                Next
            Next
            Invalidate()
        End Sub

        ''' <summary>
        ''' Inserts a row at Index (at the end when omitted) holding the tab-separated fields from
        ''' column 0 on; fields past the last column are dropped.
        ''' </summary>
        Public Sub AddItem(ByVal Item As String, Optional ByVal Index As Object = Nothing)
            Dim at As Integer = If(Index Is Nothing, _rows.Count, CInt(Index))
            If at < 0 OrElse at > _rows.Count Then Throw New ArgumentOutOfRangeException("Index", at, "Subscript out of range")
            Dim r As GridRow = NewRow()
            Dim fields() As String = If(Item, "").Split(ControlChars.Tab)
            For i As Integer = 0 To Math.Min(fields.Length, r.Cells.Count) - 1
                r.Cells(i).Text = fields(i)
            Next
            _rows.Insert(at, r)
            AfterResize()
        End Sub

        Public Sub RemoveItem(ByVal Index As Integer)
            CheckRow(Index)
            _rows.RemoveAt(Index)
            AfterResize()
        End Sub

        ''' <summary>
        ''' BeginInit and EndInit are empty in this stub and do nothing. The real wrapper derives
        ''' from AxHost, whose BeginInit and EndInit take part in creating the ActiveX control.
        ''' </summary>
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Private Function NewRow() As GridRow
            Dim r As New GridRow With {.Height = _defaultRowHeight}
            For i As Integer = 1 To _colWidths.Count
                r.Cells.Add(New Cell())
            Next
            Return r
        End Function

        Private Function CellAt(ByVal r As Integer, ByVal c As Integer) As Cell
            CheckRow(r)
            CheckCol(c)
            Return _rows(r).Cells(c)
        End Function

        Private Sub CheckRow(ByVal r As Integer)
            If r < 0 OrElse r >= _rows.Count Then Throw New ArgumentOutOfRangeException("Row", r, "Invalid Row value")
        End Sub

        Private Sub CheckCol(ByVal c As Integer)
            If c < 0 OrElse c >= _colWidths.Count Then Throw New ArgumentOutOfRangeException("Col", c, "Invalid Col value")
        End Sub

        ' After a change of size the current cell, the selection and the scroll stay inside the grid.
        Private Sub AfterResize()
            _row = Math.Max(0, Math.Min(_row, _rows.Count - 1))
            _rowSel = Math.Max(0, Math.Min(_rowSel, _rows.Count - 1))
            _col = Math.Max(0, Math.Min(_col, _colWidths.Count - 1))
            _colSel = Math.Max(0, Math.Min(_colSel, _colWidths.Count - 1))
            _topRow = Math.Max(FixedRows, Math.Min(_topRow, MaxTopRow()))
            _leftCol = Math.Max(FixedCols, Math.Min(_leftCol, MaxLeftCol()))
            UpdateScrollBars()
            Invalidate()
        End Sub

        ' Makes (r, c) the current cell with the selection on it, and raises RowColChange when it moved.
        Private Sub MoveTo(ByVal r As Integer, ByVal c As Integer, ByVal byUser As Boolean)
            Dim moved As Boolean = (r <> _row OrElse c <> _col)
            _row = r
            _col = c
            _rowSel = r
            _colSel = c
            If byUser Then ScrollIntoView(r, c)
            Invalidate()
            If moved Then RaiseEvent RowColChange(Me, EventArgs.Empty)
        End Sub

        ' ---- geometry (pixels) ----

        Private Function RowPx(ByVal r As Integer) As Integer
            Dim h As Integer = _rows(r).Height
            Return If(h < 0, Font.Height + 4, CInt(h / TwipsPerPixel))
        End Function

        Private Function ColPx(ByVal c As Integer) As Integer
            Return CInt(_colWidths(c) / TwipsPerPixel)
        End Function

        ' The cell area: inside the 1-pixel border and left of / above the visible scroll bars.
        Private Function CellArea() As Rectangle
            Dim w As Integer = ClientSize.Width - 2 - If(_vbar.Visible, _vbar.Width, 0)
            Dim h As Integer = ClientSize.Height - 2 - If(_hbar.Visible, _hbar.Height, 0)
            Return New Rectangle(1, 1, Math.Max(0, w), Math.Max(0, h))
        End Function

        ' The highest TopRow that still fills the view down to the last row.
        Private Function MaxTopRow() As Integer
            Dim avail As Integer = CellArea().Height
            For r As Integer = 0 To FixedRows - 1
                avail -= RowPx(r)
            Next
            Dim top As Integer = _rows.Count
            While top > FixedRows AndAlso avail - RowPx(top - 1) >= 0
                avail -= RowPx(top - 1)
                top -= 1
            End While
            Return Math.Max(FixedRows, Math.Min(top, _rows.Count - 1))
        End Function

        Private Function MaxLeftCol() As Integer
            Dim avail As Integer = CellArea().Width
            For c As Integer = 0 To FixedCols - 1
                avail -= ColPx(c)
            Next
            Dim left As Integer = _colWidths.Count
            While left > FixedCols AndAlso avail - ColPx(left - 1) >= 0
                avail -= ColPx(left - 1)
                left -= 1
            End While
            Return Math.Max(FixedCols, Math.Min(left, _colWidths.Count - 1))
        End Function

        ' The rows on view, fixed rows first, and the columns likewise.
        Private Function VisibleRows() As List(Of Integer)
            Dim list As New List(Of Integer)
            Dim avail As Integer = CellArea().Height
            For r As Integer = 0 To _rows.Count - 1
                If r >= FixedRows AndAlso r < _topRow Then Continue For
                If avail <= 0 Then Exit For
                list.Add(r)
                avail -= RowPx(r)
            Next
            Return list
        End Function

        Private Function VisibleCols() As List(Of Integer)
            Dim list As New List(Of Integer)
            Dim avail As Integer = CellArea().Width
            For c As Integer = 0 To _colWidths.Count - 1
                If c >= FixedCols AndAlso c < _leftCol Then Continue For
                If avail <= 0 Then Exit For
                list.Add(c)
                avail -= ColPx(c)
            Next
            Return list
        End Function

        Private Sub UpdateScrollBars()
            If _scrolling Then Return
            _scrolling = True
            Try
                Dim totalH As Integer = 0, totalW As Integer = 0
                For r As Integer = 0 To _rows.Count - 1
                    totalH += RowPx(r)
                Next
                For c As Integer = 0 To _colWidths.Count - 1
                    totalW += ColPx(c)
                Next
                Dim needV As Boolean = totalH > ClientSize.Height - 2
                Dim needH As Boolean = totalW > ClientSize.Width - 2 - If(needV, _vbar.Width, 0)
                If needH AndAlso Not needV Then needV = totalH > ClientSize.Height - 2 - _hbar.Height
                _vbar.Visible = needV
                _hbar.Visible = needH
                _vbar.SetBounds(ClientSize.Width - 1 - _vbar.Width, 1, _vbar.Width,
                                Math.Max(0, ClientSize.Height - 2 - If(needH, _hbar.Height, 0)))
                _hbar.SetBounds(1, ClientSize.Height - 1 - _hbar.Height,
                                Math.Max(0, ClientSize.Width - 2 - If(needV, _vbar.Width, 0)), _hbar.Height)
                _topRow = Math.Max(FixedRows, Math.Min(_topRow, MaxTopRow()))
                _leftCol = Math.Max(FixedCols, Math.Min(_leftCol, MaxLeftCol()))
                SetBar(_vbar, FixedRows, _rows.Count - 1, MaxTopRow(), _topRow)
                SetBar(_hbar, FixedCols, _colWidths.Count - 1, MaxLeftCol(), _leftCol)
            Finally
                _scrolling = False
            End Try
        End Sub

        ' A bar's reachable values run from first to lastTop; the rest of its range is the page.
        Private Shared Sub SetBar(ByVal bar As ScrollBar, ByVal first As Integer, ByVal last As Integer,
                                  ByVal lastTop As Integer, ByVal value As Integer)
            last = Math.Max(first, last)
            bar.Minimum = first
            bar.Maximum = last
            bar.LargeChange = Math.Max(1, last - lastTop + 1)
            bar.SmallChange = 1
            bar.Value = Math.Max(first, Math.Min(value, lastTop))
        End Sub

        Private Sub OnScrollBar(ByVal sender As Object, ByVal e As EventArgs)
            If _scrolling Then Return
            _topRow = _vbar.Value
            _leftCol = _hbar.Value
            Invalidate()
        End Sub

        Private Sub ScrollIntoView(ByVal r As Integer, ByVal c As Integer)
            If r >= FixedRows Then
                If r < _topRow Then
                    _topRow = r
                Else
                    While _topRow < r AndAlso RowBottom(r) > CellArea().Bottom
                        _topRow += 1
                    End While
                End If
            End If
            If c >= FixedCols Then
                If c < _leftCol Then
                    _leftCol = c
                Else
                    While _leftCol < c AndAlso ColRight(c) > CellArea().Right
                        _leftCol += 1
                    End While
                End If
            End If
            UpdateScrollBars()
        End Sub

        ' Bottom edge of row r as laid out now, or past the area when r is not on view.
        Private Function RowBottom(ByVal r As Integer) As Integer
            Dim y As Integer = CellArea().Top
            For Each vr As Integer In VisibleRows()
                y += RowPx(vr)
                If vr = r Then Return y
            Next
            Return Integer.MaxValue
        End Function

        Private Function ColRight(ByVal c As Integer) As Integer
            Dim x As Integer = CellArea().Left
            For Each vc As Integer In VisibleCols()
                x += ColPx(vc)
                If vc = c Then Return x
            Next
            Return Integer.MaxValue
        End Function

        ' The cell under a point, or False when there is none.
        Private Function HitTest(ByVal pt As Point, ByRef r As Integer, ByRef c As Integer) As Boolean
            Dim area As Rectangle = CellArea()
            If Not area.Contains(pt) Then Return False
            r = -1
            c = -1
            Dim y As Integer = area.Top
            For Each vr As Integer In VisibleRows()
                If pt.Y >= y AndAlso pt.Y < y + RowPx(vr) Then r = vr : Exit For
                y += RowPx(vr)
            Next
            Dim x As Integer = area.Left
            For Each vc As Integer In VisibleCols()
                If pt.X >= x AndAlso pt.X < x + ColPx(vc) Then c = vc : Exit For
                x += ColPx(vc)
            Next
            Return r >= 0 AndAlso c >= 0
        End Function

        ' ---- painting ----

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            Dim g As Graphics = e.Graphics
            g.Clear(SystemColors.AppWorkspace)
            Dim area As Rectangle = CellArea()
            g.SetClip(area)
            Dim cols As List(Of Integer) = VisibleCols()
            Dim y As Integer = area.Top
            For Each r As Integer In VisibleRows()
                Dim h As Integer = RowPx(r)
                Dim x As Integer = area.Left
                If h > 0 Then
                    For Each c As Integer In cols
                        Dim w As Integer = ColPx(c)
                        If w > 0 Then DrawCell(g, r, c, New Rectangle(x, y, w, h))
                        x += w
                    Next
                End If
                y += h
            Next
            g.ResetClip()
            ControlPaint.DrawBorder(g, ClientRectangle, SystemColors.ControlDark, ButtonBorderStyle.Solid)
        End Sub

        Private Function IsSelected(ByVal r As Integer, ByVal c As Integer) As Boolean
            If r < Math.Min(_row, _rowSel) OrElse r > Math.Max(_row, _rowSel) Then Return False
            If _selectionMode = MSFlexGridLib.SelectionModeSettings.flexSelectionByRow Then Return True
            If c < Math.Min(_col, _colSel) OrElse c > Math.Max(_col, _colSel) Then Return False
            Return Not (r = _row AndAlso c = _col)
        End Function

        Private Sub DrawCell(ByVal g As Graphics, ByVal r As Integer, ByVal c As Integer, ByVal rect As Rectangle)
            Dim cell As Cell = _rows(r).Cells(c)
            Dim isFixed As Boolean = r < FixedRows OrElse c < FixedCols
            Dim back As Color, fore As Color
            If isFixed Then
                back = If(cell.BackColor.IsEmpty, BackColorFixed, cell.BackColor)
                fore = If(cell.ForeColor.IsEmpty, SystemColors.ControlText, cell.ForeColor)
            ElseIf IsSelected(r, c) Then
                back = SystemColors.Highlight
                fore = SystemColors.HighlightText
            Else
                back = If(cell.BackColor.IsEmpty, BackColor, cell.BackColor)
                fore = If(cell.ForeColor.IsEmpty, ForeColor, cell.ForeColor)
            End If
            Using b As New SolidBrush(back)
                g.FillRectangle(b, rect)
            End Using
            Using p As New Pen(If(isFixed, SystemColors.ControlDark, Color.Silver))
                g.DrawLine(p, rect.Right - 1, rect.Top, rect.Right - 1, rect.Bottom - 1)
                g.DrawLine(p, rect.Left, rect.Bottom - 1, rect.Right - 1, rect.Bottom - 1)
            End Using
            If cell.Text <> "" Then
                Using sf As New StringFormat(StringFormatFlags.NoWrap), b As New SolidBrush(fore)
                    Dim align As Integer = cell.Alignment
                    If align < 0 OrElse align > 8 Then align = If(IsNumeric(cell.Text), 7, 1)
                    sf.Alignment = CType(align \ 3, StringAlignment)
                    sf.LineAlignment = CType(align Mod 3, StringAlignment)
                    sf.Trimming = StringTrimming.None
                    Dim textRect As New RectangleF(rect.Left + 2, rect.Top + 1, rect.Width - 5, rect.Height - 3)
                    g.DrawString(cell.Text, Font, b, textRect, sf)
                End Using
            End If
            If Focused AndAlso Not isFixed AndAlso r = _row AndAlso c = _col Then
                ControlPaint.DrawFocusRectangle(g, New Rectangle(rect.Left + 1, rect.Top + 1, rect.Width - 3, rect.Height - 3), fore, back)
            End If
        End Sub

        ' ---- mouse and keys ----

        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            If Not Focused Then Focus()
            If e.Button <> MouseButtons.Left Then Return
            Dim r, c As Integer
            If Not HitTest(e.Location, r, c) OrElse r < FixedRows Then Return
            If c < FixedCols Then
                ' A click on the fixed column selects the whole row.
                If Cols <= FixedCols Then Return
                MoveTo(r, FixedCols, True)
                _colSel = Cols - 1
            Else
                MoveTo(r, c, True)
                _dragging = True
            End If
        End Sub

        Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            If Not _dragging OrElse e.Button <> MouseButtons.Left Then Return
            Dim r, c As Integer
            If HitTest(e.Location, r, c) AndAlso r >= FixedRows AndAlso c >= FixedCols AndAlso (r <> _rowSel OrElse c <> _colSel) Then
                _rowSel = r
                _colSel = c
                Invalidate()
            End If
        End Sub

        Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            _dragging = False
        End Sub

        Protected Overrides Sub OnClick(ByVal e As EventArgs)
            MyBase.OnClick(e)
            RaiseEvent ClickEvent(Me, EventArgs.Empty)
        End Sub

        Protected Overrides Sub OnDoubleClick(ByVal e As EventArgs)
            MyBase.OnDoubleClick(e)
            RaiseEvent DblClick(Me, EventArgs.Empty)
        End Sub

        Protected Overrides Sub OnMouseWheel(ByVal e As MouseEventArgs)
            MyBase.OnMouseWheel(e)
            TopRow = _topRow - Math.Sign(e.Delta) * 3
        End Sub

        Protected Overrides Function IsInputKey(ByVal keyData As Keys) As Boolean
            Select Case keyData And Keys.KeyCode
                Case Keys.Up, Keys.Down, Keys.Left, Keys.Right, Keys.PageUp, Keys.PageDown, Keys.Home, Keys.End, Keys.Enter
                    Return True
            End Select
            Return MyBase.IsInputKey(keyData)
        End Function

        ''' <summary>Arrows, PageUp/PageDown and Home/End (with Ctrl: first/last row) move the current cell.</summary>
        Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            If e.Handled OrElse Rows <= FixedRows OrElse Cols <= FixedCols Then Return
            Dim r As Integer = _row, c As Integer = _col
            Dim page As Integer = Math.Max(1, VisibleRows().Count - FixedRows - 1)
            Select Case e.KeyCode
                Case Keys.Up : r -= 1
                Case Keys.Down : r += 1
                Case Keys.PageUp : r -= page
                Case Keys.PageDown : r += page
                Case Keys.Left
                    c -= 1
                    While c > FixedCols AndAlso ColPx(c) = 0
                        c -= 1
                    End While
                Case Keys.Right
                    c += 1
                    While c < Cols - 1 AndAlso ColPx(c) = 0
                        c += 1
                    End While
                Case Keys.Home : If e.Control Then r = FixedRows Else c = FixedCols
                Case Keys.End : If e.Control Then r = Rows - 1 Else c = Cols - 1
                Case Else : Return
            End Select
            r = Math.Max(FixedRows, Math.Min(r, Rows - 1))
            c = Math.Max(FixedCols, Math.Min(c, Cols - 1))
            MoveTo(r, c, True)
            e.Handled = True
        End Sub

        Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
            MyBase.OnKeyPress(e)
            Dim code As Integer = AscW(e.KeyChar)
            Dim args As New DMSFlexGridEvents_KeyPressEvent(CShort(If(code > Short.MaxValue, code - &H10000, code)))
            RaiseEvent KeyPressEvent(Me, args)
            If args.keyAscii = 0 Then e.Handled = True
        End Sub

        Protected Overrides Sub OnResize(ByVal e As EventArgs)
            MyBase.OnResize(e)
            UpdateScrollBars()
        End Sub

        Protected Overrides Sub OnFontChanged(ByVal e As EventArgs)
            MyBase.OnFontChanged(e)
            AfterResize()
        End Sub

        Protected Overrides Sub OnGotFocus(ByVal e As EventArgs)
            MyBase.OnGotFocus(e)
            Invalidate()
        End Sub

        Protected Overrides Sub OnLostFocus(ByVal e As EventArgs)
            MyBase.OnLostFocus(e)
            Invalidate()
        End Sub

    End Class

    ''' <summary>The MSFlexGrid control with the property forms TextMatrix, ColWidth and RowHeight.</summary>
    Public Class AxMSFlexGrid
        Inherits AxMSFlexGridBase

        Public Shadows Property TextMatrix(ByVal Row As Integer, ByVal Col As Integer) As String
            Get
                Return get_TextMatrix(Row, Col)
            End Get
            Set(ByVal value As String)
                set_TextMatrix(Row, Col, value)
            End Set
        End Property

        Public Shadows Property ColWidth(ByVal Col As Integer) As Integer
            Get
                Return get_ColWidth(Col)
            End Get
            Set(ByVal value As Integer)
                set_ColWidth(Col, value)
            End Set
        End Property

        Public Shadows Property RowHeight(ByVal Row As Integer) As Integer
            Get
                Return get_RowHeight(Row)
            End Get
            Set(ByVal value As Integer)
                set_RowHeight(Row, value)
            End Set
        End Property

    End Class

End Namespace
