' Converts between Western dates and Japanese era dates, and parses typed date, month and time
' input into integers of the forms yyyyMMdd, yyyyMM and HHmm. Era arithmetic relies on Gen_Data,
' whose start_yyyymmdd gives each era's first day. An era's start year counts as its year 1, so
' conversions add or subtract (start year − 1) × 10000. Input parsing tries plain digits first,
' then Date.Parse, then the era form "H31/04/30" through WarekiStructureToSeireki, and returns -1
' when nothing matches. Other helpers format dates with the .NET JapaneseCalendar under ja-JP, or
' compute month ends, ages and month counts.
Option Explicit On 
Option Strict On

Imports System.Globalization

Module ModuleDateTime

    ''' <summary>
    ''' CheckYear accepts only years strictly between this base and this base plus 200, so 1901
    ''' through 2099.
    ''' </summary>
    Private Const BaseSeirekiYear As Integer = 1900

    ''' <summary>
    ''' Entries must stay ordered oldest first. SeirekiToWarekiStructure scans from the end and
    ''' stops at the first era that has started, and SyahoWarekiToSeireki and
    ''' WarekiStructureToSeireki pick entries by position rather than by Code.
    ''' </summary>
    Public Gen_Data() As stWareki = {
        New stWareki(1, "M", "明", "明治", 18680908),
        New stWareki(3, "T", "大", "大正", 19120730),
        New stWareki(5, "S", "昭", "昭和", 19261225),
        New stWareki(7, "H", "平", "平成", 19890108),
        New stWareki(9, "R", "令", "令和", 20190501)}

    Structure stWareki
        Public Code As Integer
        Public Kigou As String
        Public ShortKanji As String
        Public Kanji As String
        Public start_yyyymmdd As Integer

        Sub New(ByVal _code As Integer, ByVal _kigou As String, ByVal _shortkanji As String, ByVal _kanji As String, ByVal _yyyymmdd As Integer)

            Code = _code
            Kigou = _kigou
            ShortKanji = _shortkanji
            Kanji = _kanji
            start_yyyymmdd = _yyyymmdd
        End Sub
    End Structure

    Structure stReturnWareki
        Public Code As Integer
        Public Kigou As String
        Public ShortKanji As String
        Public Kanji As String
        ''' <summary>
        ''' Holds the era year × 10000 + month × 100 + day, so 平成31年4月30日 is 310430.
        ''' </summary>
        Public yymmdd As Integer
    End Structure

    ''' <summary>
    ''' 給与処理月から勤怠処理月を取得する
    ''' </summary>
    ''' <param name="KyuyoSyoriMonth">給与処理月をyyyyMMで渡す</param>
    ''' <returns>給与処理月から１ヶ月を減じた値をyyyyMMで返す</returns>
    ''' <remarks></remarks>
    Public Function GetKintaiSyoriMonth(ByVal KyuyoSyoriMonth As Integer) As Integer
        ' CInt rounds rather than truncates, but for a yyyyMM value the fraction is at most 0.12,
        ' so the year comes out right. For example, 202401 becomes 2024-01-01, then 2023-12-01,
        ' and the result is 202312. A month part of 0 or above 12 makes the Date constructor
        ' throw.
        Dim WD As New Date(CInt(KyuyoSyoriMonth / 100), KyuyoSyoriMonth Mod 100, 1)
        WD = WD.AddMonths(-1)
        Return WD.Year * 100 + WD.Month
    End Function

    ''' <summary>
    ''' 勤怠処理月の文字列を取得する
    ''' </summary>
    ''' <param name="KintaiSyoriMonth">対象年月</param>
    ''' <returns>≪勤怠処理６月≫形式で返す</returns>
    ''' <remarks></remarks>
    Public Function StrKintaiSyoriMonth(ByVal KintaiSyoriMonth As Integer) As String

        ' For example, 202406 gives 6, widened to full-width "６", which yields ≪勤怠処理６月≫.
        Return "≪勤怠処理" & StrConv((KintaiSyoriMonth Mod 100).ToString, VbStrConv.Wide) & "月≫"

    End Function

    ''' <summary>
    ''' 社保の和暦を西暦化する
    ''' </summary>
    ''' <param name="wareki_no">和暦No</param>
    ''' <param name="wareki_yymmdd">和暦yymmdd</param>
    ''' <returns>西暦の日付け</returns>
    ''' <remarks>なぜか社保は明治が３</remarks>
    Public Function SyahoWarekiToSeireki(ByVal wareki_no As String, ByVal wareki_yymmdd As String) As Date
        Dim yy As Integer
        Dim mm As Integer
        Dim dd As Integer
        Dim index_no As Integer = 0

        ' Here the era number runs from 3 for 明治 up to 7 for 令和, so 3 is subtracted to index
        ' Gen_Data. Numbers outside 3–7 index outside the table and throw.
        index_no = CInt(wareki_no) - 3
        ' For example, "7" with "050401" selects 令和 (start 20190501). That adds (2019 − 1) × 10000
        ' to 50401 and gives 20230401.
        Dim yyyymmdd As Integer = CInt(wareki_yymmdd) + (CInt(Gen_Data(index_no).start_yyyymmdd / 10000) - 1) * 10000

        ' CInt rounds, which is harmless here because the dropped fractions (MMdd/10000 and
        ' dd/100) always stay below 0.5.
        yy = CInt(yyyymmdd / 10000)
        mm = CInt(yyyymmdd / 100) Mod 100
        dd = yyyymmdd Mod 100

        ' The text is parsed with the current culture, so an impossible day such as 2/30 throws a
        ' FormatException.
        Return Date.Parse(yy.ToString + "/" + mm.ToString + "/" + dd.ToString)
    End Function

    Public Function SeirekiToWarekiStructure(ByVal yyyymmdd As Integer) As stReturnWareki

        ' Eras are scanned newest first, and the first that has started by the date wins, so an
        ' era's own start day is year 1 of that era.
        For i As Integer = Gen_Data.Length - 1 To 0 Step -1
            ' For example, 20190430 is below the 令和 start and matches 平成 (19890108). That gives
            ' 20190430 − 19880000 = 310430, or 平成31年4月30日.
            If yyyymmdd >= Gen_Data(i).start_yyyymmdd Then


                SeirekiToWarekiStructure.Code = Gen_Data(i).Code
                '和暦の記号
                SeirekiToWarekiStructure.Kigou = Gen_Data(i).Kigou
                SeirekiToWarekiStructure.ShortKanji = Gen_Data(i).ShortKanji
                '和暦の漢字表記
                SeirekiToWarekiStructure.Kanji = Gen_Data(i).Kanji
                '和暦表記
                SeirekiToWarekiStructure.yymmdd = yyyymmdd - (CInt(Gen_Data(i).start_yyyymmdd / 10000) - 1) * 10000

                Exit Function
            End If
        Next

        ' Dates before the 明治 start get Code -1, empty names, and yymmdd unchanged as the
        ' Western date.
        SeirekiToWarekiStructure.Code = -1
        '和暦の記号
        SeirekiToWarekiStructure.Kigou = ""
        SeirekiToWarekiStructure.ShortKanji = ""
        '和暦の漢字表記
        SeirekiToWarekiStructure.Kanji = ""
        '和暦表記
        SeirekiToWarekiStructure.yymmdd = yyyymmdd

    End Function

    Public Function WarekiStructureToSeireki(ByVal wareki As String) As Integer

        ' -1 is returned when the text does not have three "/" parts or its first character
        ' matches no era letter.
        WarekiStructureToSeireki = -1

        '1行目
        Dim line As String = Mid(wareki, 1)
        '/で区切られる配列にする
        Dim items() As String = line.Split("/"c)


        '要素数が3の場合のみ変換する
        If items.Length = 3 Then
            Dim wareki_no As Integer = -1
            Dim wareki_index As Integer = 0
            ' Compares only the first character, case-sensitively, with the single-letter Kigou. A
            ' lowercase "h" or a kanji era name therefore finds no match.
            Do While wareki_index < Gen_Data.Length AndAlso Gen_Data(wareki_index).Kigou <> ""
                If wareki.Chars(0) = Gen_Data(wareki_index).Kigou Then
                    wareki_no = wareki_index
                End If
                wareki_index = wareki_index + 1
            Loop

            If wareki_no >= 0 Then
                ' For example, "H31/04/30" gives 31 × 10000 + 4 × 100 + 30 = 310430, plus
                ' 19880000, which is 20190430. Non-numeric parts throw from CInt. The era year is
                ' not checked against the next era's start, so "H32/01/01" becomes 20200101.
                Dim yymmdd As Integer = CInt(Mid(items(0), 2).Trim) * 10000 + CInt(items(1).Trim) * 100 + CInt(items(2).Trim)
                WarekiStructureToSeireki = yymmdd + (CInt(Gen_Data(wareki_no).start_yyyymmdd / 10000) - 1) * 10000
            End If
        End If
    End Function

    ''' <summary>
    ''' 元号を返す
    ''' </summary>
    ''' <param name="wkDate">西暦の日付</param>
    ''' <returns>和暦の元号</returns>
    ''' <remarks></remarks>
    Public Function Gengo(ByVal wkDate As Date) As String
        ' "gg" gives the era name and "yy" a two-digit era year, so 2019-05-01 becomes "令和01年".
        ' Dates outside JapaneseCalendar's supported range throw.
        Dim ci As New System.Globalization.CultureInfo("ja-JP")
        Dim wkStr As String = ""

        ' 暦計算クラスの作成
        Dim jc As New System.Globalization.JapaneseCalendar()
        ' カルチャの暦をJapaneseCalendarに設定
        ci.DateTimeFormat.Calendar = jc
        '和暦に変換
        wkStr = wkDate.ToString("ggyy年", ci)

        Gengo = wkStr
    End Function

    Public Function SeirekiToWareki(ByVal wkDate As Date) As String
        Dim ci As New System.Globalization.CultureInfo("ja-JP")
        Dim wkStr As String = ""

        ' 暦計算クラスの作成
        Dim jc As New System.Globalization.JapaneseCalendar()
        ' カルチャの暦をJapaneseCalendarに設定
        ci.DateTimeFormat.Calendar = jc
        '和暦に変換
        wkStr = wkDate.ToString("ggyy年MM月dd日", ci)

        SeirekiToWareki = wkStr
    End Function

    ''' <summary>
    ''' Differs from SeirekiToWareki only in writing the month without a leading zero, for example
    ''' "令和06年3月05日".
    ''' </summary>
    Public Function SeirekiToWarekiggyyMdd(ByVal wkDate As Date) As String
        Dim ci As New System.Globalization.CultureInfo("ja-JP")
        Dim wkStr As String = ""

        ' 暦計算クラスの作成
        Dim jc As New System.Globalization.JapaneseCalendar()
        ' カルチャの暦をJapaneseCalendarに設定
        ci.DateTimeFormat.Calendar = jc
        '和暦に変換
        wkStr = wkDate.ToString("ggyy年M月dd日", ci)

        SeirekiToWarekiggyyMdd = wkStr
    End Function

    ''' <summary>
    ''' The year shown is the date's own era year with 年度 appended. No fiscal-year shift is applied,
    ''' so a March date keeps its calendar year.
    ''' </summary>
    Public Function SeirekiToWarekiYear(ByVal wkDate As Date) As String
        Dim ci As New System.Globalization.CultureInfo("ja-JP")
        Dim wkStr As String = ""

        ' 暦計算クラスの作成
        Dim jc As New System.Globalization.JapaneseCalendar()
        ' カルチャの暦をJapaneseCalendarに設定
        ci.DateTimeFormat.Calendar = jc
        '和暦に変換
        wkStr = wkDate.ToString("ggyy年度", ci)

        SeirekiToWarekiYear = wkStr
    End Function

    ''' <summary>
    ''' Returns either the Boolean False or the year itself as Object, so callers must check the
    ''' type. IsNumeric on an Integer is always true, so only the range test can reject.
    ''' </summary>
    Public Function CheckYear(ByRef MyYear As Integer) As Object
        '数値かどうかをチェック
        If Not (IsNumeric(MyYear)) Then
            Return False
        End If

        '有効な範囲かどうかをチェクする
        If MyYear <= BaseSeirekiYear Or MyYear >= (BaseSeirekiYear + 200) Then
            Return False
        End If

        Return MyYear
    End Function

    Public Function CheckMonth(ByRef MyMonth As Integer) As Object
        '数値かどうかをチェック
        If Not (IsNumeric(MyMonth)) Then
            Return False
        End If

        '有効な範囲かどうかをチェクする
        If MyMonth < 1 Or MyMonth > 12 Then
            Return False
        End If

        Return MyMonth
    End Function

    ''' <summary>
    ''' The 1–31 test alone lets through days such as 2/30. The IsDate check on "y/m/d" rejects
    ''' those, so (2023, 2, 29) returns False.
    ''' </summary>
    Public Function CheckDay(ByRef MyYear As Integer, ByRef MyMonth As Integer, ByRef MyDay As Integer) As Object

        '数値かどうかをチェック
        If Not (IsNumeric(MyDay)) Then
            Return False
        End If

        '有効な範囲かどうかをチェクする
        If MyDay < 1 Or MyDay > 31 Then
            Return False
        End If

        '2桁の日付の場合の先頭の0を取る
        MyDay = CShort(MyDay)

        '有効な日付かどうかをチェックする
        If Not IsDate(MyYear & "/" & MyMonth & "/" & MyDay) Then
            Return False
        End If

        Return MyDay
    End Function

    ''' <summary>
    ''' 指定された月の末日を返す
    ''' </summary>
    ''' <param name="yyyymm">年月</param>
    ''' <returns>最終日</returns>
    ''' <remarks></remarks>
    Public Function EndMonthDay(ByRef yyyymm As String) As Date
        Dim WkDate As Date
        ' Appending "/01" makes the first of the month. One month is added and one day taken away,
        ' so "2024/02" gives 2024-02-29. Text that does not parse raises an ArgumentException.
        If Date.TryParse(yyyymm & "/01", WkDate) Then
            Return WkDate.AddMonths(1).AddDays(-1)
        Else
            Throw New ArgumentException("日付が不正です。yyyy/MMを指定してください。")
        End If
    End Function

    ''' <summary>
    ''' 指定された日付の末日を返す
    ''' </summary>
    ''' <param name="d">日付</param>
    ''' <returns>最終日</returns>
    ''' <remarks></remarks>
    Public Function EndMonthDay(ByRef d As Date) As Date
        ' Steps back to the 1st before adding a month, which avoids the clamping of AddMonths. For
        ' example, 2024-01-31 becomes 2024-01-01, then 2024-02-01, and the result is 2024-01-31.
        Return d.AddDays(-(d.Day - 1)).AddMonths(1).AddDays(-1)
    End Function


    ''' <summary>
    ''' Moves the birthday into the current year and subtracts one when that day is still ahead. For
    ''' example, someone born 2000-06-15 is 23 on 2024-06-14. A Feb 29 birthday lands on Feb 28 in
    ''' non-leap years, so the age rises on that day.
    ''' </summary>
    Public Function GetAge(ByRef Birthday As Date) As Integer
        Dim year_adjust As Integer
        Dim birth_year As Integer


        Dim year As Integer = Today.Year
        Dim WkBase As Date = Date.Parse(Today.Year & "/" & Today.Month & "/" & Today.Day)

        birth_year = Birthday.Year

        '誕生日を今年の日付にしたものを作成
        Dim WkDt As Date = Date.Parse(Birthday.Year & "/" & Birthday.Month & "/" & Birthday.Day).AddYears(year - birth_year)
        '満年齢の計算
        year_adjust = 0
        If (DateDiff(DateInterval.Day, WkDt, WkBase, FirstDayOfWeek.Sunday, Microsoft.VisualBasic.FirstWeekOfYear.Jan1)) < 0 Then
            '誕生日を迎えていない場合は -1
            year_adjust = 1
        End If

        GetAge = year - birth_year - year_adjust
    End Function

    ''' <summary>
    ''' 誕生日から指定された基準日までの経過年月日を戻します
    ''' </summary>
    ''' <param name="Birthday">誕生日</param>
    ''' <param name="baseDate">基準日</param>
    ''' <returns>誕生日からの経過年月日</returns>
    ''' <remarks></remarks>
    Public Function GetAge(ByRef Birthday As Date, ByVal baseDate As Date) As stBirthDay
        Dim wkDate As Date

        ' When the base date precedes the birthday, the two are swapped and tMinus is set. Because
        ' Birthday is ByRef, the swap also changes the caller's variable.
        If baseDate < Birthday Then
            wkDate = baseDate
            baseDate = Birthday
            Birthday = wkDate
            GetAge.tMinus = True
        Else
            GetAge.tMinus = False
        End If

        ' DateDiff "m" counts month boundaries and ignores days. Years are therefore taken first,
        ' then the leftover months, then days, and a negative day count borrows one month. For
        ' example, 2000-01-20 to 2024-03-10 gives 24 years, 1 month and 21 days.
        GetAge.tYear = DateDiff("m", Birthday, baseDate, Microsoft.VisualBasic.FirstDayOfWeek.Sunday, Microsoft.VisualBasic.FirstWeekOfYear.Jan1) \ 12
        baseDate = DateAdd("yyyy", GetAge.tYear * -1, baseDate)
        GetAge.tMonth = DateDiff("m", Birthday, baseDate, Microsoft.VisualBasic.FirstDayOfWeek.Sunday, Microsoft.VisualBasic.FirstWeekOfYear.Jan1)
        baseDate = DateAdd("m", GetAge.tMonth * -1, baseDate)
        GetAge.tDay = DateDiff("d", Birthday, baseDate, Microsoft.VisualBasic.FirstDayOfWeek.Sunday, Microsoft.VisualBasic.FirstWeekOfYear.Jan1)

        If GetAge.tDay < 0 Then
            GetAge.tMonth = GetAge.tMonth - 1
            baseDate = DateAdd("m", 1, baseDate)
            GetAge.tDay = DateDiff("d", Birthday, baseDate, Microsoft.VisualBasic.FirstDayOfWeek.Sunday, Microsoft.VisualBasic.FirstWeekOfYear.Jan1)

            ' A borrow from zero months borrows a year instead. For example, 2000-01-20 to
            ' 2001-01-10 ends as 0 years, 11 months and 21 days.
            If GetAge.tMonth < 0 Then
                GetAge.tYear = GetAge.tYear - 1
                GetAge.tMonth = 12 + GetAge.tMonth
            End If
        End If


        Return GetAge
    End Function

    ''' <summary>
    ''' 指定された日付の月の末日を返す
    ''' </summary>
    ''' <param name="nDate">基準になる日付</param>
    ''' <returns>月末日の日付型データ</returns>
    ''' <remarks></remarks>
    Public Function GetLastDate(ByRef nDate As Date) As Date
        If IsDate(nDate) Then
            ' Builds the 1st of the month from its parts, then adds a month and subtracts a day,
            ' as EndMonthDay does.
            GetLastDate = DateAdd(DateInterval.Day, -1, DateAdd(DateInterval.Month, 1, CType(nDate.Year & "/" & nDate.Month & "/1", Date)))
        Else
            GetLastDate = Nothing
        End If
    End Function

    ''' <summary>
    ''' 開始日から終了日までの月数を返す（開始月を含む）
    ''' </summary>
    ''' <param name="StartDate">開始日</param>
    ''' <param name="EndDate">終了日</param>
    ''' <returns>月数</returns>
    Public Function MonthDiff(ByVal StartDate As Date, ByVal EndDate As Date) As Integer
        ' Counts calendar months touched, including both ends and ignoring days. For example,
        ' 2024-01-31 to 2024-03-01 gives 2 + 1 = 3.
        Return CInt(DateDiff(DateInterval.Month, StartDate, EndDate)) + 1
    End Function

    ''' <summary>
    ''' 指定された日付の前月を返す
    ''' </summary>
    ''' <param name="nDate">基準になる日付</param>
    ''' <returns>前月の日付</returns>
    ''' <remarks></remarks>
    Public Function GetLastMonth(ByRef nDate As Date) As Date
        If IsDate(nDate) Then
            ' AddMonths clamps to the shorter month, so 2024-03-31 gives 2024-02-29.
            GetLastMonth = nDate.AddMonths(-1)
        Else
            GetLastMonth = Nothing
        End If
    End Function

    ''' <summary>
    ''' 日付入力された値を数値型日付に変換する(yyyyMMdd)
    ''' </summary>
    ''' <param name="InputDate">入力された日付</param>
    ''' <returns>日付型（数値）</returns>
    ''' <remarks></remarks>
    Public Function InputDateToInteger(ByVal InputDate As String) As Integer
        Dim wkStr As String = InputDate.Trim
        Dim wkInt As Integer = -1
        Dim wkError As Boolean = False
        Dim wkDate As Date
        Dim WkDateErr As Exception

        ' Dots become slashes before the numeric test, so "2024.3.15" is parsed as a date and not
        ' treated as a number.
        wkStr = wkStr.Replace(".", "/")
        If IsNumeric(wkStr) Then
            '８桁に区切る
            Dim wkInputDate As Integer = CInt(wkStr)
            Try
                ' An eight-digit value is split arithmetically, so "20240315" becomes "2024/3/15"
                ' and returns 20240315. An impossible date lands in the Catch and the method
                ' returns -1.
                Dim wkDateStr As String = (CInt(wkInputDate / 10000)).ToString() + "/" + (CInt((wkInputDate / 100) Mod 100)).ToString() + "/" + (wkInputDate Mod 100).ToString()
                wkDate = Date.Parse(wkDateStr)
                wkInt = wkDate.Year * 10000 + wkDate.Month * 100 + wkDate.Day
                Return wkInt
            Catch WkDateErr

            End Try
        Else
            '明治・大正・昭和・平成の形式になっているか確認する
            Try
                wkDate = Date.Parse(wkStr)
                wkInt = wkDate.Year * 10000 + wkDate.Month * 100 + wkDate.Day
                Return wkInt
            Catch WkDateErr
                wkError = True
            End Try

            If wkError = True Then
                ' Reached only when Date.Parse fails. Era text such as "R6.3.15" is converted
                ' here, and unrecognised text returns -1 from WarekiStructureToSeireki.
                wkInt = WarekiStructureToSeireki(wkStr)
                Return wkInt
            End If

        End If

        Return wkInt
    End Function

    ''' <summary>
    ''' 日付入力を数値型日付に変換する(yyyyMM)
    ''' </summary>
    ''' <param name="InputMonth">入力された値</param>
    ''' <returns>数値型日付</returns>
    ''' <remarks></remarks>
    Public Function InputMonthToInteger(ByVal InputMonth As String) As Integer
        Dim wkStr As String = InputMonth.Trim
        Dim wkInt As Integer = -1
        Dim wkError As Boolean = False
        Dim wkDate As Date
        Dim WkDateErr As Exception

        wkStr = wkStr.Replace(".", "/")
        If IsNumeric(wkStr) Then
            '８桁に区切る
            Dim wkInputDate As Integer = CInt(wkStr)
            Try
                ' Six digits such as "202403" become 2024/3/1 and return 202403. An invalid month
                ' falls through to -1.
                wkDate = Date.Parse((CInt(wkInputDate / 100)).ToString() + "/" + (wkInputDate Mod 100).ToString + "/1")
                wkInt = wkDate.Year * 100 + wkDate.Month
                Return wkInt
            Catch WkDateErr

            End Try
        Else
            '明治・大正・昭和・平成の形式になっているか確認する
            Try
                wkDate = Date.Parse(wkStr + "/1")
                wkInt = wkDate.Year * 100 + wkDate.Month
                Return wkInt
            Catch WkDateErr
                wkError = True
            End Try

            If wkError = True Then
                ' Adds a day of 1 so the era parser sees three parts. For example, "R6.3" becomes
                ' "R6/3/1", which gives 20240301, and integer division by 100 gives 202403. A
                ' negative result is passed through unchanged.
                Dim wkReturn As Integer = WarekiStructureToSeireki(wkStr + "/1")
                wkInt = If(wkReturn < 0, wkReturn, wkReturn \ 100)
                Return wkInt
            End If
        End If
        Return wkInt
    End Function

    ''' <summary>
    ''' 入力された時刻を数値時刻(HHmm)に変換する
    ''' </summary>
    ''' <param name="InputTime"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function InputTimeToInteger(ByVal InputTime As String) As Integer
        Dim wkStr As String = InputTime.Trim
        Dim wkInt As Integer = -1
        Dim wkTime As Date

        wkStr = wkStr.Replace(".", ":")

        If IsNumeric(wkStr) Then
            ' One or two digits are read as a whole hour, so "9" gives 900. Longer digit strings
            ' split into hour and minute, so "930" gives 930 and "1345" gives 1345. Out-of-range
            ' values such as "25" or "1375" throw from Date.Parse.
            If wkStr.Length <= 2 Then
                Dim wkInputTime As Integer = CInt(wkStr)
                wkTime = Date.Parse(wkInputTime.ToString() + ":00")
                wkInt = wkTime.Hour * 100 + wkTime.Minute
                Return wkInt
            Else
                Dim wkInputTime As Integer = CInt(wkStr)
                wkTime = Date.Parse((wkInputTime \ 100).ToString() + ":" + (wkInputTime Mod 100).ToString)
                wkInt = wkTime.Hour * 100 + wkTime.Minute
                Return wkInt
            End If
        Else
            wkStr = wkStr.Replace(".", ":")
            ' Input with ":" or "." such as "9.30" arrives here as "9:30" and returns 930.
            ' Anything IsDate rejects returns -1.
            If IsDate(wkStr) Then
                wkTime = Date.Parse(wkStr)
                wkInt = wkTime.Hour * 100 + wkTime.Minute
                Return wkInt
            Else
            End If
        End If
        Return wkInt
    End Function

    Public Function ConvertWarekiMonth(ByVal yyyymm As Integer) As String
        Dim wkString = ""
        If yyyymm <> 0 Then
            ' The month is turned into its 1st day before the era lookup. For example, 201904
            ' gives 平成 310401, formatted as "H 31. 4", while 201905 gives "R  1. 5". Zero input or
            ' a pre-明治 date yields an empty string.
            Dim WarekiRec As stReturnWareki = SeirekiToWarekiStructure(yyyymm * 100 + 1)

            If WarekiRec.Code > 0 Then
                '和暦の記号
                wkString = WarekiRec.Kigou & " " & CInt(WarekiRec.yymmdd / 10000).ToString.PadLeft(2) & "." & (CInt((WarekiRec.yymmdd / 100) Mod 100)).ToString.PadLeft(2)
            End If
        End If

        Return wkString
    End Function

    Public Function ConvertWarekiDate(ByVal yyyymmdd As Integer) As String
        Dim wkString = ""

        If yyyymmdd <> 0 Then
            ' For example, 20240315 gives 令和 60315. PadLeft(2) pads each part with spaces, so the
            ' result is "R  6. 3.15".
            Dim WarekiRec As stReturnWareki = SeirekiToWarekiStructure(yyyymmdd)

            If WarekiRec.Code > 0 Then
                '和暦の記号
                wkString = WarekiRec.Kigou & " " & CInt(WarekiRec.yymmdd / 10000).ToString.PadLeft(2) & "." & (CInt((WarekiRec.yymmdd / 100) Mod 100)).ToString.PadLeft(2) & "." & (WarekiRec.yymmdd Mod 100).ToString.PadLeft(2)
            End If
        End If


        Return wkString

    End Function

    ''' <summary>
    ''' Holds the result of the two-date GetAge. tMinus is True when the base date was earlier than
    ''' the birthday and the dates were swapped, and the counts are always non-negative after the
    ''' borrow steps.
    ''' </summary>
    Structure stBirthDay
        Public tMinus As Boolean
        Public tYear As Long
        Public tMonth As Long
        Public tDay As Long
    End Structure


End Module
