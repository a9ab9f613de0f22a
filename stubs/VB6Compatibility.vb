' Stands in for Microsoft.VisualBasic.Compatibility.VB6, the VB6 compatibility library that the
' upgraded program was built against: the Support module (Format with the VB6 format rules,
' GetItemData, GetItemString, the twips/pixels conversions), ListBoxItem and ButtonArray, as far
' as the program calls them.
Imports System.ComponentModel
Imports System.Globalization
Imports System.Text

Namespace Global.Microsoft.VisualBasic.Compatibility.VB6

    ''' <summary>
    ''' Callers reach these as VB6.Format, Support.Format, Compatibility.VB6.Format and bare, which
    ''' a VB Module in this namespace allows.
    ''' </summary>
    Public Module Support

        ' The forms were laid out at 96 dpi, where one pixel is 15 twips.
        Private Const TwipsPerPixel As Double = 15

        ' Era letters of VB6's "g", by JapaneseCalendar era number (1 = 明治 … 5 = 令和).
        Private Const EraLetters As String = "MTSHR"

        Private ReadOnly EraCalendar As New JapaneseCalendar()
        Private _eraFormat As DateTimeFormatInfo

        ''' <summary>
        ''' VB6 Format. A string that reads as a number is formatted as that number, one that reads
        ''' as a date (also with an era, such as "H24/4/1") as that date, and any other string comes
        ''' back unchanged. Null gives "".
        ''' </summary>
        Public Function Format(ByVal Expression As Object, Optional ByVal Style As String = "",
                               Optional ByVal DayOfWeek As FirstDayOfWeek = FirstDayOfWeek.Sunday,
                               Optional ByVal WeekOfYear As FirstWeekOfYear = FirstWeekOfYear.Jan1) As String
            If Expression Is Nothing OrElse IsDBNull(Expression) Then Return ""
            Dim value As Object = Expression
            If TypeOf value Is String Then
                Dim s As String = CStr(value)
                If IsNumeric(s) Then
                    Dim dec As Decimal
                    If Decimal.TryParse(s, NumberStyles.Any, CultureInfo.CurrentCulture, dec) Then value = dec Else value = CDbl(s)
                ElseIf IsDate(s) Then
                    value = CDate(s)
                Else
                    Return s
                End If
            End If
            If String.IsNullOrEmpty(Style) Then Return CStr(value)

            If TypeOf value Is Date Then Return FormatDate(CDate(value), Style, DayOfWeek, WeekOfYear)
            If IsDateStyle(Style) AndAlso IsNumeric(value) Then
                Return FormatDate(Date.FromOADate(CDbl(value)), Style, DayOfWeek, WeekOfYear)
            End If
            If TypeOf value Is IFormattable Then
                Return DirectCast(value, IFormattable).ToString(Style, CultureInfo.CurrentCulture)
            End If
            Return CStr(value)
        End Function

        ''' <summary>The ItemData of a ListBoxItem in a ComboBox or ListBox; 0 for any other item.</summary>
        Public Function GetItemData(ByVal ListControl As Control, ByVal Index As Integer) As Integer
            Dim item As Object = ItemsOf(ListControl)(Index)
            If TypeOf item Is ListBoxItem Then Return DirectCast(item, ListBoxItem).ItemData
            Return 0
        End Function

        Public Function GetItemString(ByVal ListControl As Control, ByVal Index As Integer) As String
            Return ItemsOf(ListControl)(Index).ToString()
        End Function

        Public Function PixelsToTwipsX(ByVal X As Double) As Double
            Return X * TwipsPerPixel
        End Function

        Public Function PixelsToTwipsY(ByVal Y As Double) As Double
            Return Y * TwipsPerPixel
        End Function

        Public Function TwipsToPixelsX(ByVal X As Double) As Double
            Return X / TwipsPerPixel
        End Function

        Public Function TwipsToPixelsY(ByVal Y As Double) As Double
            Return Y / TwipsPerPixel
        End Function

        Private Function ItemsOf(ByVal ListControl As Control) As IList
            If TypeOf ListControl Is ComboBox Then Return DirectCast(ListControl, ComboBox).Items
            Return DirectCast(ListControl, ListBox).Items
        End Function

        ''' <summary>
        ''' True when the style holds a date or time letter outside quotes and escapes. "e" before
        ''' "+" or "-" is a number's exponent.
        ''' </summary>
        Private Function IsDateStyle(ByVal style As String) As Boolean
            Dim i As Integer = 0
            While i < style.Length
                Dim c As Char = Char.ToLowerInvariant(style(i))
                If c = """"c Then
                    Dim j As Integer = style.IndexOf(""""c, i + 1)
                    i = If(j < 0, style.Length, j + 1)
                    Continue While
                End If
                If c = "\"c Then i += 2 : Continue While
                If c = "e"c AndAlso i + 1 < style.Length AndAlso (style(i + 1) = "+"c OrElse style(i + 1) = "-"c) Then
                    i += 2 : Continue While
                End If
                If "dmyhnsgeqw".IndexOf(c) >= 0 Then Return True
                i += 1
            End While
            Return False
        End Function

        ''' <summary>
        ''' VB6 date format: letters are read case-insensitively in runs ("yyyy", "MM", "gg"), and
        ''' m or mm right after an hour is the minute, otherwise the month. g is the era letter
        ''' (H, R), gg its first kanji, ggg its name; e is the era year, ee the same in two digits.
        ''' </summary>
        Private Function FormatDate(ByVal d As Date, ByVal style As String,
                                    ByVal dow As FirstDayOfWeek, ByVal woy As FirstWeekOfYear) As String
            Dim dtf As DateTimeFormatInfo = CultureInfo.CurrentCulture.DateTimeFormat
            Dim sb As New StringBuilder
            Dim afterHour As Boolean = False
            Dim i As Integer = 0
            While i < style.Length
                Dim c As Char = style(i)
                If c = """"c Then
                    Dim j As Integer = style.IndexOf(""""c, i + 1)
                    If j < 0 Then j = style.Length
                    sb.Append(style, i + 1, j - i - 1)
                    i = j + 1
                    Continue While
                End If
                If c = "\"c AndAlso i + 1 < style.Length Then
                    sb.Append(style(i + 1))
                    i += 2
                    Continue While
                End If

                Dim lc As Char = Char.ToLowerInvariant(c)
                Dim n As Integer = 1
                While i + n < style.Length AndAlso Char.ToLowerInvariant(style(i + n)) = lc
                    n += 1
                End While
                Dim isToken As Boolean = True
                Select Case lc
                    Case "d"c
                        Select Case n
                            Case 1 : sb.Append(d.Day)
                            Case 2 : sb.Append(d.Day.ToString("00"))
                            Case 3 : sb.Append(dtf.GetAbbreviatedDayName(d.DayOfWeek))
                            Case 4 : sb.Append(dtf.GetDayName(d.DayOfWeek))
                            Case 5 : sb.Append(d.ToString("d"))
                            Case Else : sb.Append(d.ToString("D"))
                        End Select
                    Case "m"c
                        If afterHour AndAlso n <= 2 Then
                            sb.Append(If(n = 1, d.Minute.ToString(), d.Minute.ToString("00")))
                        Else
                            Select Case n
                                Case 1 : sb.Append(d.Month)
                                Case 2 : sb.Append(d.Month.ToString("00"))
                                Case 3 : sb.Append(dtf.GetAbbreviatedMonthName(d.Month))
                                Case Else : sb.Append(dtf.GetMonthName(d.Month))
                            End Select
                        End If
                    Case "n"c
                        sb.Append(If(n = 1, d.Minute.ToString(), d.Minute.ToString("00")))
                    Case "y"c
                        Select Case n
                            Case 1 : sb.Append(d.DayOfYear)
                            Case 2, 3 : sb.Append((d.Year Mod 100).ToString("00"))
                            Case Else : sb.Append(d.Year.ToString("0000"))
                        End Select
                    Case "h"c
                        sb.Append(If(n = 1, d.Hour.ToString(), d.Hour.ToString("00")))
                    Case "s"c
                        sb.Append(If(n = 1, d.Second.ToString(), d.Second.ToString("00")))
                    Case "q"c
                        sb.Append((d.Month - 1) \ 3 + 1)
                    Case "w"c
                        If n = 1 Then
                            sb.Append(Weekday(d, dow))
                        Else
                            sb.Append(DatePart(DateInterval.WeekOfYear, d, dow, woy))
                        End If
                    Case "g"c
                        sb.Append(EraText(d, n))
                    Case "e"c
                        Dim y As Integer = EraYear(d)
                        sb.Append(If(n = 1, y.ToString(), y.ToString("00")))
                    Case Else
                        isToken = False
                        sb.Append(style, i, n)
                End Select
                If isToken Then afterHour = (lc = "h"c)
                i += n
            End While
            Return sb.ToString()
        End Function

        ' Dates before 明治 have no era: g gives "" and e the western year.
        Private Function EraYear(ByVal d As Date) As Integer
            If d < EraCalendar.MinSupportedDateTime Then Return d.Year
            Return EraCalendar.GetYear(d)
        End Function

        Private Function EraText(ByVal d As Date, ByVal n As Integer) As String
            If d < EraCalendar.MinSupportedDateTime Then Return ""
            Dim era As Integer = EraCalendar.GetEra(d)
            If _eraFormat Is Nothing Then
                Dim ja As New CultureInfo("ja-JP", False)
                ja.DateTimeFormat.Calendar = EraCalendar
                _eraFormat = ja.DateTimeFormat
            End If
            Dim name As String = _eraFormat.GetEraName(era)
            Select Case n
                Case 1 : Return If(era <= EraLetters.Length, EraLetters.Substring(era - 1, 1), name.Substring(0, 1))
                Case 2 : Return name.Substring(0, 1)
                Case Else : Return name
            End Select
        End Function

    End Module

    ''' <summary>An item of a ComboBox or ListBox that carries VB6's ItemData.</summary>
    Public Class ListBoxItem
        Public ItemString As String
        Public ItemData As Integer

        Public Sub New(ByVal ItemString As String, ByVal ItemData As Integer)
            Me.ItemString = ItemString
            Me.ItemData = ItemData
        End Sub

        Public Overrides Function ToString() As String
            Return ItemString
        End Function
    End Class

    ''' <summary>
    ''' VB6's control array of buttons: maps each button to its index and raises Click, with the
    ''' button as sender, when any of them is clicked.
    ''' </summary>
    Public Class ButtonArray
        Inherits Component
        Implements ISupportInitialize

        Public Event Click As EventHandler

        Private ReadOnly _buttons As New Dictionary(Of Short, Button)

        Public Sub New(ByVal Container As IContainer)
            Container.Add(Me)
        End Sub

        Public Sub SetIndex(ByVal Button As Button, ByVal Index As Short)
            Dim old As Short = GetIndex(Button)
            If old >= 0 Then
                _buttons.Remove(old)
            Else
                AddHandler Button.Click, AddressOf OnButtonClick
            End If
            _buttons(Index) = Button
        End Sub

        ''' <summary>The button's index, or -1 when it is not in the array.</summary>
        Public Function GetIndex(ByVal Button As Button) As Short
            For Each pair As KeyValuePair(Of Short, Button) In _buttons
                If pair.Value Is Button Then Return pair.Key
            Next
            Return -1
        End Function

        Default Public ReadOnly Property Item(ByVal Index As Short) As Button
            Get
                Return _buttons(Index)
            End Get
        End Property

        Private Sub OnButtonClick(ByVal sender As Object, ByVal e As EventArgs)
            RaiseEvent Click(sender, e)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
