' Stand-in for AdvanceSoftware.VBReport7 (the Excel template report engine): the namespaces
' AdvanceSoftware.VBReport7, .Xls, .Formula and .Utility, with the members the program calls.
'
' Templates are SpreadsheetML 2003 XML files (an Excel 2003 "XML Spreadsheet"), kept under the
' .XLT names the code opens. A marker is a cell whose text starts with "**", for example
' "**資産名称". Page.Start(sheet, …) starts a page that is a copy of that template sheet.
' Cell(marker, x, y) writes at the marker's cell moved x columns right and y rows down. Markers
' left unwritten are blanked when the page ends. Document holds the filled pages; it can be
' saved as a SpreadsheetML workbook (one Worksheet per page) and its texts read back: pages,
' rows and columns count from 1, as ss:Index does.
Imports System.IO
Imports System.Xml.Linq
Imports AdvanceSoftware.VBReport7.Formula
Imports AdvanceSoftware.VBReport7.Utility

Namespace Global.AdvanceSoftware.VBReport7

    ''' <summary>The error state of a report, kept by XlsReport.ErrorNo.</summary>
    Public Enum ErrorNo
        NoError = 0
        ReportNotStarted = 1
        SheetNotFound = 2
        PageNotStarted = 3
        MarkerNotFound = 4
    End Enum

    ''' <summary>One cell of a page: the template's Cell element and the text shown.</summary>
    Public Class ReportCell
        Friend Element As XElement          ' the template's <Cell>, shared, never changed; Nothing for a new cell
        Friend Text As String = ""
        Friend Value As Object
        Friend Format As String = ""
        Friend Alignment As HorizontalAlignment?
        Friend DataType As String = "String"   ' ss:Type of the Data: "Number" for numbers, else as the template has it
        Friend Written As Boolean

        Friend Function Copy() As ReportCell
            Return DirectCast(MemberwiseClone(), ReportCell)
        End Function

        Friend ReadOnly Property MergeAcross As Integer
            Get
                Return If(Element Is Nothing, 0, SpreadsheetMl.IntAttr(Element, "MergeAcross", 0))
            End Get
        End Property

        Friend ReadOnly Property StyleID As String
            Get
                Return If(Element Is Nothing, Nothing, SpreadsheetMl.Attr(Element, "StyleID"))
            End Get
        End Property

        ''' <summary>Sets the value and makes the text from it and the format.</summary>
        Friend Sub SetValue(ByVal v As Object)
            Value = v
            Written = True
            DataType = If(Format = "" AndAlso IsNumericValue(v), "Number", "String")
            Text = CellFormat.ToText(v, Format)
        End Sub

        Private Shared Function IsNumericValue(ByVal v As Object) As Boolean
            Return TypeOf v Is Byte OrElse TypeOf v Is Short OrElse TypeOf v Is Integer OrElse TypeOf v Is Long OrElse
                   TypeOf v Is Single OrElse TypeOf v Is Double OrElse TypeOf v Is Decimal
        End Function
    End Class

    ''' <summary>One page: a copy of a template sheet with its cells, keyed by row and column.</summary>
    Public Class ReportPage
        Friend ReadOnly SheetName As String
        Friend ReadOnly Sheet As XElement                               ' the template <Worksheet>, shared
        Friend ReadOnly RowElements As Dictionary(Of Integer, XElement)  ' template <Row> attributes by row, shared
        Friend ReadOnly ColumnWidths As Dictionary(Of Integer, Double)   ' points, shared
        Friend ReadOnly Markers As Dictionary(Of String, Point)          ' marker → (column, row), shared
        Friend ReadOnly Cells As SortedDictionary(Of Long, ReportCell)
        Friend DefaultColumnWidth As Double = 48
        Friend DefaultRowHeight As Double = 13.5

        Friend Sub New(ByVal sheet As XElement)
            Me.Sheet = sheet
            SheetName = SpreadsheetMl.Attr(sheet, "Name")
            RowElements = New Dictionary(Of Integer, XElement)
            ColumnWidths = New Dictionary(Of Integer, Double)
            Markers = New Dictionary(Of String, Point)
            Cells = New SortedDictionary(Of Long, ReportCell)
            SpreadsheetMl.ReadSheet(Me)
        End Sub

        Private Sub New(ByVal template As ReportPage)
            SheetName = template.SheetName
            Sheet = template.Sheet
            RowElements = template.RowElements
            ColumnWidths = template.ColumnWidths
            Markers = template.Markers
            DefaultColumnWidth = template.DefaultColumnWidth
            DefaultRowHeight = template.DefaultRowHeight
            Cells = New SortedDictionary(Of Long, ReportCell)
            For Each kv In template.Cells
                Cells.Add(kv.Key, kv.Value.Copy())
            Next
        End Sub

        Friend Function Copy() As ReportPage
            Return New ReportPage(Me)
        End Function

        Friend Shared Function Key(ByVal row As Integer, ByVal col As Integer) As Long
            Return CLng(row) * 65536 + col
        End Function

        Friend Shared Function RowOf(ByVal k As Long) As Integer
            Return CInt(k \ 65536)
        End Function

        Friend Shared Function ColOf(ByVal k As Long) As Integer
            Return CInt(k Mod 65536)
        End Function

        Friend Function GetCell(ByVal row As Integer, ByVal col As Integer, ByVal create As Boolean) As ReportCell
            Dim c As ReportCell = Nothing
            If Not Cells.TryGetValue(Key(row, col), c) AndAlso create Then
                c = New ReportCell
                Cells.Add(Key(row, col), c)
            End If
            Return c
        End Function

        ''' <summary>Blanks the markers that were not written.</summary>
        Friend Sub BlankMarkers()
            For Each c In Cells.Values
                If Not c.Written AndAlso c.Text.StartsWith("**") Then c.Text = ""
            Next
        End Sub

        ''' <summary>The text of the cell at (row, col), both from 1; "" where there is none.</summary>
        Public Function GetText(ByVal row As Integer, ByVal col As Integer) As String
            Dim c = GetCell(row, col, False)
            Return If(c Is Nothing, "", c.Text)
        End Function

        Friend ReadOnly Property RowCount As Integer
            Get
                Return If(Cells.Count = 0, 0, RowOf(Cells.Keys.Max()))
            End Get
        End Property

        Friend ReadOnly Property ColumnCount As Integer
            Get
                Return If(Cells.Count = 0, 0, Cells.Max(Function(kv) ColOf(kv.Key) + kv.Value.MergeAcross))
            End Get
        End Property

        Friend Function ColumnWidth(ByVal col As Integer) As Double
            Dim w As Double
            Return If(ColumnWidths.TryGetValue(col, w), w, DefaultColumnWidth)
        End Function

        Friend Function RowHeight(ByVal row As Integer) As Double
            Dim r As XElement = Nothing
            If RowElements.TryGetValue(row, r) Then
                Dim h = SpreadsheetMl.Attr(r, "Height")
                If h IsNot Nothing Then Return Double.Parse(h, Globalization.CultureInfo.InvariantCulture)
            End If
            Return DefaultRowHeight
        End Function
    End Class

    ''' <summary>The filled workbook: the pages in order, with the template's styles.</summary>
    Public Class ReportDocument
        Friend ReadOnly Template As XDocument
        Friend ReadOnly Pages As New List(Of ReportPage)

        Friend Sub New(ByVal template As XDocument)
            Me.Template = template
        End Sub

        Public ReadOnly Property PageCount As Integer
            Get
                Return Pages.Count
            End Get
        End Property

        ''' <summary>The template sheet name of page <paramref name="page"/> (from 1).</summary>
        Public Function SheetName(ByVal page As Integer) As String
            Return Pages(page - 1).SheetName
        End Function

        ''' <summary>The text of the cell at (row, col) of a page; all three count from 1.</summary>
        Public Function GetText(ByVal page As Integer, ByVal row As Integer, ByVal col As Integer) As String
            Return Pages(page - 1).GetText(row, col)
        End Function

        ''' <summary>All the texts of a page: one line a row, the cells of a row tab-separated.</summary>
        Public Function PageText(ByVal page As Integer) As String
            Dim p = Pages(page - 1)
            Dim sb As New Text.StringBuilder
            For r = 1 To p.RowCount
                Dim cols = p.ColumnCount
                For c = 1 To cols
                    sb.Append(p.GetText(r, c))
                    If c < cols Then sb.Append(vbTab)
                Next
                sb.Append(vbLf)
            Next
            Return sb.ToString()
        End Function

        ''' <summary>Saves the pages as a SpreadsheetML workbook, one Worksheet a page.</summary>
        Public Sub Save(ByVal path As String)
            SpreadsheetMl.Save(Me, path)
        End Sub
    End Class

End Namespace

Namespace Global.AdvanceSoftware.VBReport7.Xls

    ''' <summary>A report filled from a SpreadsheetML template, page by page.</summary>
    Public Class XlsReport
        Private _document As ReportDocument
        Private _current As ReportPage
        Private ReadOnly _sheets As New Dictionary(Of String, ReportPage)(StringComparer.OrdinalIgnoreCase)

        ''' <summary>The path of the template.</summary>
        Public Property FileName As String
        Public Property ErrorNo As ErrorNo
        Public ReadOnly Property Report As ReportControl
        Public ReadOnly Property Page As PageControl

        Public Sub New()
            Report = New ReportControl(Me)
            Page = New PageControl(Me)
        End Sub

        ''' <summary>The filled pages.</summary>
        Public ReadOnly Property Document As ReportDocument
            Get
                Return _document
            End Get
        End Property

        ''' <summary>The cell holding the marker text, moved x columns right and y rows down.</summary>
        Public Function Cell(ByVal marker As String, Optional ByVal x As Integer = 0, Optional ByVal y As Integer = 0) As CellRange
            If _current Is Nothing Then
                ErrorNo = If(_document Is Nothing, ErrorNo.ReportNotStarted, ErrorNo.PageNotStarted)
                Return New CellRange(New ReportCell)
            End If
            Dim at As Point
            If Not _current.Markers.TryGetValue(marker, at) Then
                ErrorNo = ErrorNo.MarkerNotFound
                Return New CellRange(New ReportCell)
            End If
            Return New CellRange(_current.GetCell(at.Y + y, at.X + x, True))
        End Function

        Private Sub StartReport()
            Dim template = SpreadsheetMl.Load(FileName)
            _sheets.Clear()
            For Each ws In template.Root.Elements(SpreadsheetMl.SS + "Worksheet")
                Dim p As New ReportPage(ws)
                If Not _sheets.ContainsKey(p.SheetName) Then _sheets.Add(p.SheetName, p)
            Next
            _document = New ReportDocument(template)
            _current = Nothing
            ErrorNo = ErrorNo.NoError
        End Sub

        Private Sub StartPage(ByVal sheetName As String)
            EndPage()
            ErrorNo = ErrorNo.NoError
            Dim template As ReportPage = Nothing
            If _document Is Nothing Then
                ErrorNo = ErrorNo.ReportNotStarted
            ElseIf Not _sheets.TryGetValue(sheetName, template) Then
                ErrorNo = ErrorNo.SheetNotFound
            Else
                _current = template.Copy()
                _document.Pages.Add(_current)
            End If
        End Sub

        Private Sub EndPage()
            If _current Is Nothing Then Return
            _current.BlankMarkers()
            _current = Nothing
        End Sub

        ''' <summary>Report.Start reads the template; Report.End closes the open page.</summary>
        Public Class ReportControl
            Private ReadOnly _owner As XlsReport

            Friend Sub New(ByVal owner As XlsReport)
                _owner = owner
            End Sub

            Public Sub Start()
                _owner.StartReport()
            End Sub

            ''' <summary>Output goes to Document, the only output here, so there is nothing to do.</summary>
            Public Sub File()
            End Sub

            Public Sub [End]()
                _owner.EndPage()
            End Sub
        End Class

        ''' <summary>Page.Start copies a template sheet into a new page; Page.End closes it.</summary>
        Public Class PageControl
            Private ReadOnly _owner As XlsReport

            Friend Sub New(ByVal owner As XlsReport)
                _owner = owner
            End Sub

            ''' <summary>Starts a page from the sheet; an open page is ended first. The range is not used.</summary>
            Public Sub Start(ByVal sheetName As String, Optional ByVal pageRange As String = "1")
                _owner.StartPage(sheetName)
            End Sub

            Public Sub [End]()
                _owner.EndPage()
            End Sub

            Public ReadOnly Property TotalCount As Integer
                Get
                    Return If(_owner._document Is Nothing, 0, _owner._document.PageCount)
                End Get
            End Property
        End Class

        ''' <summary>A cell of the open page.</summary>
        Public Class CellRange
            Private ReadOnly _cell As ReportCell
            Public ReadOnly Property Attr As CellAttr

            Friend Sub New(ByVal cell As ReportCell)
                _cell = cell
                Attr = New CellAttr(cell)
            End Sub

            Public Property Value As Object
                Get
                    Return _cell.Value
                End Get
                Set(ByVal v As Object)
                    _cell.SetValue(v)
                End Set
            End Property
        End Class

        ''' <summary>The format (VB Format style, e.g. "#,##0") and alignment of a cell.</summary>
        Public Class CellAttr
            Private ReadOnly _cell As ReportCell

            Friend Sub New(ByVal cell As ReportCell)
                _cell = cell
            End Sub

            Public Property Format As String
                Get
                    Return _cell.Format
                End Get
                Set(ByVal v As String)
                    _cell.Format = If(v, "")
                    If _cell.Written Then _cell.SetValue(_cell.Value)
                End Set
            End Property

            Public Property HorizontalAlignment As System.Windows.Forms.HorizontalAlignment
                Get
                    Return _cell.Alignment.GetValueOrDefault(System.Windows.Forms.HorizontalAlignment.Left)
                End Get
                Set(ByVal v As System.Windows.Forms.HorizontalAlignment)
                    _cell.Alignment = v
                End Set
            End Property
        End Class
    End Class

End Namespace

Namespace Global.AdvanceSoftware.VBReport7.Formula

    ''' <summary>Makes the text of a cell value.</summary>
    Public NotInheritable Class CellFormat
        Private Sub New()
        End Sub

        ''' <summary>The value as text, through VB Format when a format is given.</summary>
        Public Shared Function ToText(ByVal value As Object, ByVal fmt As String) As String
            If value Is Nothing OrElse IsDBNull(value) Then Return ""
            If fmt = "" Then
                If TypeOf value Is Double OrElse TypeOf value Is Single OrElse TypeOf value Is Decimal Then
                    Return Convert.ToString(value, Globalization.CultureInfo.InvariantCulture)
                End If
                Return CStr(value)
            End If
            If TypeOf value Is String AndAlso IsNumeric(value) Then value = CDec(value)
            Return Strings.Format(value, fmt)
        End Function
    End Class

End Namespace

Namespace Global.AdvanceSoftware.VBReport7.Utility

    ''' <summary>Reads SpreadsheetML 2003 templates and writes the filled workbook.</summary>
    Public NotInheritable Class SpreadsheetMl
        Public Shared ReadOnly SS As XNamespace = "urn:schemas-microsoft-com:office:spreadsheet"

        Private Sub New()
        End Sub

        Friend Shared Function Attr(ByVal el As XElement, ByVal name As String) As String
            Dim a = If(el.Attribute(SS + name), el.Attribute(name))
            Return If(a Is Nothing, Nothing, a.Value)
        End Function

        Friend Shared Function IntAttr(ByVal el As XElement, ByVal name As String, ByVal def As Integer) As Integer
            Dim s = Attr(el, name)
            Return If(s Is Nothing, def, CInt(s))
        End Function

        Private Shared Function Without(ByVal el As XElement, ParamArray names() As String) As IEnumerable(Of XAttribute)
            Return el.Attributes().Where(Function(a) Not names.Contains(a.Name.LocalName) OrElse
                                             (a.Name.Namespace <> SS AndAlso a.Name.Namespace <> XNamespace.None))
        End Function

        ''' <summary>Loads the template; a path written with backslashes or another case is found too.</summary>
        Friend Shared Function Load(ByVal fileName As String) As XDocument
            Dim path = fileName
            If Not File.Exists(path) Then
                path = fileName.Replace("\"c, IO.Path.DirectorySeparatorChar)
                Dim dir = IO.Path.GetDirectoryName(path)
                If Not File.Exists(path) AndAlso Directory.Exists(dir) Then
                    Dim found = Directory.GetFiles(dir).FirstOrDefault(Function(f) String.Equals(IO.Path.GetFileName(f), IO.Path.GetFileName(path), StringComparison.OrdinalIgnoreCase))
                    If found IsNot Nothing Then path = found
                End If
            End If
            If Not File.Exists(path) Then Throw New FileNotFoundException("Report template not found: " & fileName, fileName)
            Return XDocument.Load(path)
        End Function

        ''' <summary>Reads the cells of a template sheet, following ss:Index, ss:Span and ss:MergeAcross.</summary>
        Friend Shared Sub ReadSheet(ByVal page As ReportPage)
            Dim table = page.Sheet.Element(SS + "Table")
            If table Is Nothing Then Return
            Dim s = Attr(table, "DefaultColumnWidth")
            If s IsNot Nothing Then page.DefaultColumnWidth = Double.Parse(s, Globalization.CultureInfo.InvariantCulture)
            s = Attr(table, "DefaultRowHeight")
            If s IsNot Nothing Then page.DefaultRowHeight = Double.Parse(s, Globalization.CultureInfo.InvariantCulture)

            Dim col = 0
            For Each c In table.Elements(SS + "Column")
                col = IntAttr(c, "Index", col + 1)
                Dim span = IntAttr(c, "Span", 0)
                Dim w = Attr(c, "Width")
                For k = 0 To span
                    If w IsNot Nothing Then page.ColumnWidths(col + k) = Double.Parse(w, Globalization.CultureInfo.InvariantCulture)
                Next
                col += span
            Next

            Dim row = 0
            For Each r In table.Elements(SS + "Row")
                row = IntAttr(r, "Index", row + 1)
                Dim span = IntAttr(r, "Span", 0)
                For k = 0 To span
                    page.RowElements(row + k) = New XElement(r.Name, Without(r, "Index", "Span"))
                    col = 0
                    For Each c In r.Elements(SS + "Cell")
                        col = IntAttr(c, "Index", col + 1)
                        Dim cell As New ReportCell With {.Element = c}
                        Dim data = c.Element(SS + "Data")
                        If data IsNot Nothing Then
                            cell.Text = data.Value
                            cell.DataType = If(Attr(data, "Type"), "String")
                        End If
                        page.Cells(ReportPage.Key(row + k, col)) = cell
                        If cell.Text.StartsWith("**") AndAlso Not page.Markers.ContainsKey(cell.Text.Trim()) Then
                            page.Markers.Add(cell.Text.Trim(), New Point(col, row + k))
                        End If
                        col += cell.MergeAcross
                    Next
                Next
                row += span
            Next
        End Sub

        ''' <summary>Writes the pages as one workbook: the template's styles, then one Worksheet a page.</summary>
        Friend Shared Sub Save(ByVal doc As ReportDocument, ByVal path As String)
            ' ss: is declared before the default namespace, so that elements are written without a prefix.
            Dim root As New XElement(SS + "Workbook", New XAttribute(XNamespace.Xmlns + "ss", SS.NamespaceName),
                doc.Template.Root.Attributes().Where(Function(a) a.IsNamespaceDeclaration AndAlso a.Name.LocalName <> "ss" AndAlso a.Name.LocalName <> "xmlns"),
                New XAttribute("xmlns", SS.NamespaceName))
            Dim templateStyles = doc.Template.Root.Element(SS + "Styles")
            Dim styles = If(templateStyles Is Nothing, New XElement(SS + "Styles"), New XElement(templateStyles))
            root.Add(styles)
            Dim aligned As New Dictionary(Of String, String)
            Dim names As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)

            For Each p In doc.Pages
                Dim name = p.SheetName
                Dim n = 1
                Do While names.Contains(name)
                    n += 1
                    name = p.SheetName & " (" & n & ")"
                Loop
                names.Add(name)

                Dim ws As New XElement(p.Sheet)
                ws.SetAttributeValue(SS + "Name", name)
                If names.Count > 1 Then ws.Descendants(XNamespace.Get("urn:schemas-microsoft-com:office:excel") + "Selected").Remove()
                For Each rt In ws.Descendants().Attributes(SS + "RefersTo")
                    rt.Value = rt.Value.Replace("'" & p.SheetName & "'!", "'" & name & "'!").Replace("=" & p.SheetName & "!", "='" & name & "'!")
                Next
                Dim table = ws.Element(SS + "Table")
                If table Is Nothing Then
                    table = New XElement(SS + "Table")
                    ws.AddFirst(table)
                End If
                table.Elements(SS + "Row").Remove()
                table.Attributes().Where(Function(a) a.Name.LocalName.StartsWith("Expanded")).Remove()

                Dim rows = p.RowElements.Keys.Union(p.Cells.Keys.Select(Function(k) ReportPage.RowOf(k))).OrderBy(Function(r) r)
                For Each r In rows
                    Dim rowEl As XElement = Nothing
                    p.RowElements.TryGetValue(r, rowEl)
                    Dim newRow As New XElement(SS + "Row", New XAttribute(SS + "Index", r))
                    If rowEl IsNot Nothing Then newRow.Add(rowEl.Attributes())
                    For Each kv In p.Cells.Where(Function(k) ReportPage.RowOf(k.Key) = r)
                        newRow.Add(CellElement(kv.Value, ReportPage.ColOf(kv.Key), styles, aligned))
                    Next
                    table.Add(newRow)
                Next
                root.Add(ws)
            Next

            Dim x As New XDocument(New XDeclaration("1.0", "utf-8", Nothing),
                                   New XProcessingInstruction("mso-application", "progid=""Excel.Sheet"""), root)
            Using w As New StreamWriter(path, False, New Text.UTF8Encoding(False))
                x.Save(w)
            End Using
        End Sub

        Private Shared Function CellElement(ByVal cell As ReportCell, ByVal col As Integer, ByVal styles As XElement,
                                            ByVal aligned As Dictionary(Of String, String)) As XElement
            Dim el As New XElement(SS + "Cell", New XAttribute(SS + "Index", col))
            If cell.Element IsNot Nothing Then
                el.Add(Without(cell.Element, "Index"))
                el.Add(cell.Element.Elements().Where(Function(e) e.Name <> SS + "Data"))
            End If
            If cell.Text <> "" AndAlso Not cell.Written AndAlso cell.Element IsNot Nothing Then
                el.AddFirst(cell.Element.Element(SS + "Data"))
            ElseIf cell.Text <> "" Then
                el.AddFirst(New XElement(SS + "Data", New XAttribute(SS + "Type", cell.DataType), cell.Text))
            End If
            If cell.Alignment.HasValue Then
                Dim baseId = If(cell.StyleID, "")
                Dim horizontal = If(cell.Alignment.Value = HorizontalAlignment.Center, "Center",
                                    If(cell.Alignment.Value = HorizontalAlignment.Right, "Right", "Left"))
                Dim id As String = Nothing
                If Not aligned.TryGetValue(baseId & "|" & horizontal, id) Then
                    id = "vbr" & (aligned.Count + 1)
                    aligned.Add(baseId & "|" & horizontal, id)
                    Dim baseStyle = styles.Elements(SS + "Style").FirstOrDefault(Function(s) Attr(s, "ID") = baseId)
                    Dim style = If(baseStyle Is Nothing, New XElement(SS + "Style"), New XElement(baseStyle))
                    style.Attributes().Where(Function(a) a.Name.LocalName = "Name").Remove()
                    style.SetAttributeValue(SS + "ID", id)
                    Dim alignment = style.Element(SS + "Alignment")
                    If alignment Is Nothing Then
                        alignment = New XElement(SS + "Alignment")
                        style.AddFirst(alignment)
                    End If
                    alignment.SetAttributeValue(SS + "Horizontal", horizontal)
                    styles.Add(style)
                End If
                el.SetAttributeValue(SS + "StyleID", id)
            End If
            Return el
        End Function

        ''' <summary>The ss:Horizontal of a style ("Center", "Right", …), or Nothing.</summary>
        Friend Shared Function StyleHorizontal(ByVal doc As ReportDocument, ByVal styleId As String) As String
            Dim styles = doc.Template.Root.Element(SS + "Styles")
            If styles Is Nothing OrElse styleId Is Nothing Then Return Nothing
            Dim style = styles.Elements(SS + "Style").FirstOrDefault(Function(s) Attr(s, "ID") = styleId)
            Dim alignment = If(style Is Nothing, Nothing, style.Element(SS + "Alignment"))
            Return If(alignment Is Nothing, Nothing, Attr(alignment, "Horizontal"))
        End Function
    End Class

End Namespace
