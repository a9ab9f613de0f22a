' Computes yearly depreciation amounts and the matching subsidy write-down, along with the
' rounding and root helpers they use. The straight-line and declining-balance functions produce a
' raw yearly amount from rate tables keyed by useful life. The residual-value functions call them,
' cap the amount at MAX_TOUKI_SYOUKYAKU, and round it by ModuleApplication.Calc.Round (0 rounds
' down, 1 rounds up). They then limit it so the book value stops at a floor of 5% of cost or 1
' yen. Most arguments are ByRef, so the 12 added to UseMonths and the flag set by the
' residual-value functions both reach the caller.
Option Explicit On
Module ModuleCalc

    '定額法計算
    Public Function GetSyoukyakuPrice_Teigaku(ByVal GetPrice As Double, ByRef RestPrice As Double, ByRef LifeYear As Integer, ByRef UseMonths As Integer, ByRef CalcMode As Integer, ByRef SyoukyakuMode As Integer) As Decimal
        ' Straight-line amount. CalcMode 0 multiplies by a table rate for LifeYear, CalcMode 1
        ' divides by LifeYear, and any other CalcMode returns 0. SyoukyakuMode 3 depreciates the
        ' whole GetPrice with its own table; every other mode depreciates GetPrice minus
        ' RestPrice. Example, CalcMode 1 with GetPrice 1,000,000, RestPrice 100,000 and LifeYear
        ' 5: the result is 180,000, or 200,000 under mode 3.
        Dim rtn As Double = 0
        If CalcMode = 0 Then
            If Not SyoukyakuMode = 3 Then
                rtn = (GetPrice - RestPrice) * FixedPrice(LifeYear)
            Else
                rtn = GetPrice * FixedPriceNew(LifeYear)
            End If
        ElseIf CalcMode = 1 Then
            If Not SyoukyakuMode = 3 Then
                ' LifeYear 0 here gives a non-finite Double, and converting it to the Decimal
                ' return value throws OverflowException.
                rtn = (GetPrice - RestPrice) / LifeYear
            Else
                rtn = GetPrice / LifeYear
            End If
        End If
        GetSyoukyakuPrice_Teigaku = rtn
    End Function
    '定率法計算
    'Syutokumonth 当期中取得月数還付用(H26～)
    Public Function GetSyoukyakuPrice_Teiritu(ByVal NowPrice As Double, ByRef RestPrice As Double, ByRef GetPrice As Double, ByRef LifeYear As Integer, ByRef UseMonths As Integer, ByRef CalcMode As Integer, ByRef SyoukyakuMode As Integer, Optional ByRef Syutokumonth As Integer = 0) As Decimal
        ' Declining-balance amount on NowPrice. Modes 4 and 5 use paired rate tables, with mode 5
        ' using the 2012 set. They switch to a guarantee method when the normal amount falls under
        ' GetPrice times the guarantee rate.
        Dim rtn As Double = 0
        Dim AssurePrice As Double
        Select Case SyoukyakuMode
            Case 4
                rtn = NowPrice * FixedRateNew(LifeYear)
                AssurePrice = GetPrice * FixedRateAssure(LifeYear)
                ' Replays the history from GetPrice, subtracting each year's declining amount
                ' while that amount exceeds the guarantee, then applies the switch rate to the
                ' value reached. The result depends only on GetPrice, LifeYear and Syutokumonth,
                ' so every year past the switch gets the same amount. Example with rate 0.5,
                ' guarantee 100 and GetPrice 1,000: the value goes 1,000, 500, 250, 125, then
                ' stops because 62.5 is not above 100, so the result is 125 times the switch rate.
                If rtn < AssurePrice Then
                    Dim tmpGetPrice As Double = GetPrice
                    Dim tmpPrice As Double = GetPrice * FixedRateNew(LifeYear)
                    Dim cnt As Integer = 0
                    While tmpGetPrice * FixedRateNew(LifeYear) > AssurePrice
                        If cnt = 0 Then
                            ' Only the first replayed year is prorated, by Syutokumonth Mod 12
                            ' months; 0 or 12 counts as a full year. With Syutokumonth 6 in the
                            ' example above, the first step subtracts 250 instead of 500.
                            If Syutokumonth Mod 12 > 0 Then
                                tmpPrice = tmpGetPrice * FixedRateNew(LifeYear) * (Syutokumonth Mod 12) / 12
                            Else
                                tmpPrice = tmpGetPrice * FixedRateNew(LifeYear)
                            End If
                        Else
                            tmpPrice = tmpGetPrice * FixedRateNew(LifeYear)
                        End If

                        tmpGetPrice = tmpGetPrice - tmpPrice
                        cnt += 1
                    End While
                    rtn = tmpGetPrice * FixedRateDep(LifeYear)
                End If
            Case 5
                rtn = NowPrice * FixedRateNew2012(LifeYear)
                AssurePrice = GetPrice * FixedRateAssure2012(LifeYear)
                ' Same replay as mode 4, using the 2012 tables.
                If rtn < AssurePrice Then
                    Dim tmpGetPrice As Double = GetPrice
                    Dim tmpPrice As Double = GetPrice * FixedRateNew2012(LifeYear)
                    Dim cnt As Integer = 0
                    While tmpGetPrice * FixedRateNew2012(LifeYear) > AssurePrice
                        If cnt = 0 Then
                            If Syutokumonth Mod 12 > 0 Then
                                tmpPrice = tmpGetPrice * FixedRateNew2012(LifeYear) * (Syutokumonth Mod 12) / 12
                            Else
                                tmpPrice = tmpGetPrice * FixedRateNew2012(LifeYear)
                            End If
                        Else
                            tmpPrice = tmpGetPrice * FixedRateNew2012(LifeYear)
                        End If
                        tmpGetPrice = tmpGetPrice - tmpPrice
                        cnt += 1
                    End While
                    rtn = tmpGetPrice * FixedRateDep2012(LifeYear)
                End If
            Case Else
                ' Modes other than 4 and 5, including mode 2, take NowPrice times FixedRate with
                ' no guarantee check.
                rtn = NowPrice * FixedRate(LifeYear)
        End Select
        GetSyoukyakuPrice_Teiritu = rtn
    End Function
    Public Function H19GenkaSyori(ByVal NowPrice As Double, ByRef RestPrice As Double, ByRef GetPrice As Double, ByRef LifeYear As Integer, ByRef UseMonths As Integer, ByRef CalcMode As Integer, ByRef SyoukyakuMode As Integer, ByRef H19Zanzon As Boolean) As Decimal
        ' Every path that returns sets the flag True. The yearly amount is computed as usual, then
        ' replaced according to whether the book value crosses the floor this year, stays at or
        ' above it, or is already below it.
        H19Zanzon = False
        Dim rtn As Decimal
        ' Floor is 5% of GetPrice, rounded to whole yen when Round is 0 or 1; for example,
        ' GetPrice 1,000,000 gives 50,000. Any other Round value keeps the fraction.
        Dim ZanzonPrice As Double = GetPrice * 0.05
        Dim SyoukyakuPrice As Double
        If ModuleApplication.Calc.Round = 0 Then
            ZanzonPrice = RoundDown(ZanzonPrice, 0)
        ElseIf ModuleApplication.Calc.Round = 1 Then
            ZanzonPrice = RoundUp(ZanzonPrice, 0)
        End If
        rtn = NowPrice
        ' UseMonths is ByRef, so the caller's count advances a year on each call.
        UseMonths += 12
        ' Modes outside 1 to 4 leave SyoukyakuPrice at 0.
        If SyoukyakuMode = 1 Or SyoukyakuMode = 3 Then
            SyoukyakuPrice = Convert.ToDouble(GetSyoukyakuPrice_Teigaku(GetPrice, RestPrice, LifeYear, UseMonths, CalcMode, SyoukyakuMode))
        ElseIf SyoukyakuMode = 2 Or SyoukyakuMode = 4 Then
            ' Syutokumonth is left at 0, so there is no proration.
            SyoukyakuPrice = Convert.ToDouble(GetSyoukyakuPrice_Teiritu(NowPrice, RestPrice, GetPrice, LifeYear, UseMonths, CalcMode, SyoukyakuMode))
        End If
        If SyoukyakuPrice > MAX_TOUKI_SYOUKYAKU Then SyoukyakuPrice = MAX_TOUKI_SYOUKYAKU
        If ModuleApplication.Calc.Round = 0 Then
            SyoukyakuPrice = RoundDown(SyoukyakuPrice, 0)
        ElseIf ModuleApplication.Calc.Round = 1 Then
            SyoukyakuPrice = RoundUp(SyoukyakuPrice, 0)
        End If
        ' Book value is at or above the floor and this year's amount would cross it. Above the
        ' floor, the result takes the book value exactly down to the floor: NowPrice 60,000,
        ' amount 20,000 and floor 50,000 give 10,000. Exactly at the floor, the result is a
        ' rounded fifth of the floor (10,000 here), or 1 if that would bring the book value to
        ' zero or less.
        If NowPrice >= ZanzonPrice And NowPrice - SyoukyakuPrice < ZanzonPrice Then
            'ココだけこれで行けそう
            If NowPrice > ZanzonPrice Then
                rtn = NowPrice - ZanzonPrice
            Else
                rtn = ZanzonPrice / 5
                If ModuleApplication.Calc.Round = 0 Then
                    rtn = RoundDown(rtn, 0)
                ElseIf ModuleApplication.Calc.Round = 1 Then
                    rtn = RoundUp(rtn, 0)
                End If
                If NowPrice - rtn <= 0 Then
                    rtn = 1
                End If
            End If
            H19Zanzon = True
        ElseIf NowPrice >= ZanzonPrice Then
            rtn = rtn - ZanzonPrice
            Select Case SyoukyakuMode
                Case 1
                    If GetPrice * 0.9 * FixedPrice(LifeYear) < NowPrice - ZanzonPrice Then
                        rtn = GetPrice * 0.9 * FixedPrice(LifeYear)
                    End If
                Case 2
                    If GetPrice * 0.9 * FixedRate(LifeYear) < NowPrice - ZanzonPrice Then
                        rtn = GetPrice * 0.9 * FixedRate(LifeYear)
                    End If
            End Select
            H19Zanzon = True
        Else
            ' Already below the floor: the result is an unrounded fifth of the floor, or NowPrice
            ' minus 1 when that would take the book value to zero or less, leaving 1 yen.
            rtn = ZanzonPrice / 5
            If NowPrice - rtn <= 0 Then
                rtn = NowPrice - 1
            End If
            H19Zanzon = True
        End If
        H19GenkaSyori = rtn
    End Function
    '1円残価にて償却額算出
    '2009/07/26 全件
    Public Function ToukiSyoukyakuZanzon_1Yen(ByVal NenSyoukyakuGaku As Integer, ByVal ToukiSyoukyakuGaku As Integer, ByVal KisyuZan As Integer, ByVal Suryou As Integer) As Integer
        ' Integer totals over Suryou units; every branch leaves at least 1 yen per unit of
        ' KisyuZan.
        ToukiSyoukyakuZanzon_1Yen = ToukiSyoukyakuGaku
        ' Up to the yearly amount the yearly amount is used, unless the current amount is under 1
        ' yen per unit or the yearly amount would leave less than 1 yen per unit.
        If ToukiSyoukyakuGaku <= NenSyoukyakuGaku Then
            ToukiSyoukyakuZanzon_1Yen = NenSyoukyakuGaku
            '残価1円未満の補正
            If ToukiSyoukyakuGaku >= 1 * Suryou AndAlso KisyuZan - NenSyoukyakuGaku >= 1 * Suryou Then
            Else
                ' Example with Suryou 3, KisyuZan 10 and yearly 8: 10 minus 8 is under 3, so the
                ' result is 7, leaving 3.
                ToukiSyoukyakuZanzon_1Yen = KisyuZan - (1 * Suryou)
            End If
        Else
            ' A current amount above the yearly amount writes off everything except 1 yen per
            ' unit.
            ToukiSyoukyakuZanzon_1Yen = KisyuZan - (1 * Suryou)
        End If
    End Function
    '0円残価にて償却額へ補助金を上乗せとき算出
    '2009/07/26 全件
    Public Function ToukiSyoukyakuHojokinZanzon_0Yen(ByVal NenSyoukyakuGaku As Integer, ByVal ToukiSyoukyakuGaku As Integer, ByVal KisyuZan As Integer) As Integer
        ' Same scheme with a floor of zero: the yearly amount, or the whole KisyuZan when that is
        ' smaller or when the current amount exceeds the yearly one. Example: yearly 8, current 5
        ' and KisyuZan 6 give 6.
        ToukiSyoukyakuHojokinZanzon_0Yen = ToukiSyoukyakuGaku
        If ToukiSyoukyakuGaku <= NenSyoukyakuGaku Then
            ToukiSyoukyakuHojokinZanzon_0Yen = NenSyoukyakuGaku
            If KisyuZan < NenSyoukyakuGaku Then
                ToukiSyoukyakuHojokinZanzon_0Yen = KisyuZan
            End If
        Else
            ToukiSyoukyakuHojokinZanzon_0Yen = KisyuZan
        End If
    End Function
    '1円残価計算の償却額
    Function Zanzon_1Yen_GenkaSyori(ByVal NowPrice As Double, ByRef RestPrice As Double, ByRef GetPrice As Double, ByRef LifeYear As Integer, ByRef UseMonths As Integer, ByRef CalcMode As Integer, ByRef SyoukyakuMode As Integer, ByRef Zanzon_1Yen As Boolean) As Decimal
        ' Depreciation with only a 1-yen floor: the normal yearly amount, capped and rounded the
        ' same way as in H19GenkaSyori, without the 5% floor.
        Zanzon_1Yen = False
        Dim rtn As Decimal
        Dim SyoukyakuPrice As Double
        ' The flag is always True on return.
        rtn = NowPrice
        UseMonths += 12
        If SyoukyakuMode = 1 OrElse SyoukyakuMode = 3 Then
            SyoukyakuPrice = Convert.ToDouble(GetSyoukyakuPrice_Teigaku(GetPrice, RestPrice, LifeYear, UseMonths, CalcMode, SyoukyakuMode))
        ElseIf SyoukyakuMode = 2 OrElse SyoukyakuMode = 4 OrElse True Then
            SyoukyakuPrice = Convert.ToDouble(GetSyoukyakuPrice_Teiritu(NowPrice, RestPrice, GetPrice, LifeYear, UseMonths, CalcMode, SyoukyakuMode))
        End If
        If SyoukyakuPrice > MAX_TOUKI_SYOUKYAKU Then SyoukyakuPrice = MAX_TOUKI_SYOUKYAKU
        If ModuleApplication.Calc.Round = 0 Then
            SyoukyakuPrice = RoundDown(SyoukyakuPrice, 0)
        ElseIf ModuleApplication.Calc.Round = 1 Then
            SyoukyakuPrice = RoundUp(SyoukyakuPrice, 0)
        End If
        ' The yearly amount, but no more than leaves 1 yen of book value.
        rtn = Math.Min(SyoukyakuPrice, NowPrice - 1)
        ' Example: NowPrice 5,000 with a yearly amount of 8,000 returns 4,999, and a book value of
        ' 1 returns 0.
        Zanzon_1Yen = True
        Zanzon_1Yen_GenkaSyori = rtn
    End Function
    '四捨五入
    Public Function Round(ByRef X As Decimal, ByRef s As Integer) As Double
        ' Half-up rounding to s decimal places, or to units of 10 to the power of minus s when s
        ' is 0 or negative. Int floors, so negative halves move toward zero. Round(2.345, 2) gives
        ' 2.35, Round(1234, -2) gives 1200, and Round(-2.5, 0) gives -2.
        Dim h As Decimal = 10 ^ Math.Abs(s)
        If s > 0 Then
            Return Int(X * h + 0.5) / h
        Else
            Return Int(X / h + 0.5) * h
        End If
    End Function
    '切り上げ
    Public Function RoundUp(ByRef X As Double, ByRef s As Integer) As Double
        ' Adds 0.9 before flooring, so a fraction above 0.1 rounds up and a smaller one is
        ' dropped: RoundUp(12.2, 0) gives 13, while RoundUp(12.05, 0) gives 12.
        Dim h As Decimal = 10 ^ Math.Abs(s)
        If s > 0 Then
            Return Int(X * h + 0.9) / h
        Else
            Return Int(X / h + 0.9) * h
        End If
    End Function
    '切捨て
    Public Function RoundDown(ByRef X As Double, ByRef s As Integer) As Double
        ' Int floors rather than truncating, so negatives move away from zero: RoundDown(-2.5, 0)
        ' gives -3, and RoundDown(2.7, 0) gives 2.
        Dim h As Decimal = 10 ^ Math.Abs(s)
        If s > 0 Then
            Return Int(X * h) / h
        Else
            Return Int(X / h) * h
        End If
    End Function
    '0.1の位が  -4,-8…偶数なら切捨て
    '          1,-5,-9…奇数なら切り上げ
    Public Function Round2Down1Up(ByRef X As Double, ByRef s As Integer) As Double
        ' The parity of the first digit after the kept ones picks the direction: even is dropped,
        ' and odd rounds up with the same 0.9 step as RoundUp. With s 0, 12.4 gives 12 and 12.3
        ' gives 13.
        Dim CalcNum As Integer
        Dim ten As Decimal = 10 ^ Math.Abs(s)
        If s > 0 Then
            CalcNum = X * ten * 10 Mod 2
            If CalcNum = 0 Then
                Return Int(X * ten) / ten
            Else
                Return Int(X * ten + 0.9) / ten
            End If
        Else
            CalcNum = X / ten * 10 Mod 2
            If CalcNum = 0 Then
                Return Int(X / ten) * ten
            Else
                Return Int(X / ten + 0.9) * ten
            End If
        End If
    End Function
    ''' <summary>
    ''' Extracts the Root-th root of a decimal string digit by digit, returning the digits as text
    ''' or an error word. Each pass compares against the first II digits of the source, and II grows
    ''' by Root every pass. Example, Source 144 with Root 2: the groups 1 and 144 yield digits 1 and
    ''' 2, so the result is 12.
    ''' </summary>
    Public Function PolyRoot(ByRef Source As String, ByRef Root As Integer, Optional ByRef Limit As Integer = -1) As String
        '二項以上の累乗根を求める
        '引数が不適切な場合、エラーメッセージ
        'Root=乗数  Limit=精度(-1を指定した場合は最大精度とする)
        Dim Intg As String
        Dim II As Integer
        Dim JJ As Integer
        Dim nm As Integer
        Dim Cell As String
        Dim R As String
        Dim T As String
        Dim UF As String
        On Error GoTo L0
        If Not IsNumeric(Source) Then Return "SourceError"
        If Root < 1 Then Return "RootIllegal"

        R = Source

        If InStr(R, ".") = 0 Then '整数のみなら小数点精度で処理するため.を付ける
            R &= "."
        End If

        '最初の小数点の位置を取得  左に何個数字があるか(99.9なら2個)
        nm = InStr(R, ".") - 1
        '当初の10進移動量をいくつ左側に残すか(割り切れる数)
        II = nm Mod Root
        ' The leading group has nm Mod Root digits, or a full Root digits when they divide evenly:
        ' 144 with Root 2 starts with 1, while 1444 starts with 14.
        If II = 0 Then II = Root

        '次に動く小数点の位置
        nm = Fix((nm / Root) + 0.9)
        ' With Limit -1, output stops after the root's integer digits, nm of them (3 source digits
        ' and Root 2 give 2). A larger Limit adds the extra digits as decimals.
        If Limit = -1 Then
            Limit = nm
        ElseIf Limit < 1 Then
            Return "LimitIllegal"
        End If

        JJ = InStr(R, ".")
        ' Removes the decimal point so R holds only digits; AddPeriod puts the point back after nm
        ' digits of the result.
        R = Left(R, JJ - 1) & Right(R, Len(R) - JJ)
        Intg = ""
        Cell = "0"
        Do
            Intg = Intg & "0"
            If Len(R) < II Then
                ' Past the end of the source, zeros are appended so later groups produce
                ' fractional digits.
                R = R & New String("0", II - Len(R))
            End If
            Cell = Left(R, II)
            ' Tries digits 9 down to 0 and keeps the first one whose candidate, the root so far
            ' times 10 plus the digit, raised to Root does not exceed the group. B starts as the
            ' text 1, and each product is computed as a Double and stored back as text.
            For JJ = 9 To 0 Step -1
                Dim B As String
                Dim nz As Integer
                B = "1"
                T = CDec(Intg) + JJ
                For nz = 1 To Root
                    B = B * T
                Next nz
                If CDec(Cell) >= CDec(B) Then
                    Exit For
                End If
            Next JJ
            ' No digit fits only when even the candidate ending in 0 exceeds the group, as with a
            ' negative source; error 6 then jumps to the handler.
            If JJ = -1 Then Err.Raise(6)

            ' The digit replaces the appended 0 as text, so leading zeros of a root below 1 stay.
            Intg = Left(Intg, Len(Intg) - 1) & JJ
            II = II + Root
        Loop While Len(Intg) < Limit
        UF = AddPeriod(Intg, nm)

        PolyRoot = UF
        Exit Function
L0:
        ' Error 6 returns the digits found so far with a leading minus, so "-4" with Root 2
        ' returns "-0". Any other runtime error returns an empty string.
        If Err.Number = 6 Then
            UF = AddPeriod(Intg, nm)
            PolyRoot = "-" & UF
        Else
            PolyRoot = ""
        End If
    End Function
    ''' <summary>
    ''' Inserts a decimal point after nm characters and removes it again when nothing follows: "12"
    ''' with nm 2 gives "12", and "1414" with nm 1 gives "1.414".
    ''' </summary>
    Private Function AddPeriod(ByRef Ans As String, ByVal nm As Integer) As String
        Dim rtn As String = Ans
        rtn = Left(rtn, nm) & "." & Right(rtn, Len(rtn) - nm)
        If Right(rtn, 1) = "." Then rtn = Left(rtn, Len(rtn) - 1)
        AddPeriod = rtn
    End Function
    ''' <summary>
    ''' Subsidy amount written down this period. Straight-line modes 1 and 3 follow the formula
    ''' chosen by Calc.Subsidy, while other modes take Price_0 scaled by the subsidy's share of
    ''' GetPrice. The result is then limited by the remaining subsidy when the asset was not
    ''' acquired this year and YearMode is False.
    ''' </summary>
    Public Function SetHojokinSyoukyaku(ByRef GetPrice As Double, ByRef Price_0 As Double, _
                                            ByRef GetHojoPrice As Double, ByRef NowHojoPrice As Double, ByRef ThisYearGet As Boolean, ByRef LifeYear As Integer, _
                                            ByRef UseMonths As Integer, ByRef SyoukyakuMode As Integer, Optional ByVal YearMode As Boolean = False) As Double
        '実行キー押した時とその時点の月数,償却方法を渡す
        '年度末,前々年度末だけ引数を追加で渡す
        Dim Calc As Double = 0
        Dim Hojo As Double
        If SyoukyakuMode = 1 OrElse SyoukyakuMode = 3 Then
            If IsNumeric(GetHojoPrice) Then
                If SyoukyakuMode = 1 Or SyoukyakuMode = 3 Then
                    Hojo = GetHojoPrice
                ElseIf SyoukyakuMode = 2 Or SyoukyakuMode = 4 Then
                    If NowHojoPrice = 0 Then
                        Hojo = GetHojoPrice
                    Else
                        Hojo = NowHojoPrice
                    End If
                End If
            Else
                Exit Function
            End If
            ' Subsidy 0 is proportional: Price_0 times Hojo over GetPrice. Example: Price_0
            ' 200,000, Hojo 300,000 and GetPrice 1,000,000 give 60,000.
            If ModuleApplication.Calc.Subsidy = 0 Then
                If Hojo = 0 Then
                    Calc = 0
                Else
                    If ModuleApplication.Calc.Round = 0 Then
                        Calc = RoundDown(Price_0 * (Hojo / GetPrice), 0)
                    ElseIf ModuleApplication.Calc.Round = 1 Then
                        Calc = RoundUp(Price_0 * (Hojo / GetPrice), 0)
                    End If
                End If
            ElseIf ModuleApplication.Calc.Subsidy = 1 Then
                ' Subsidy 1 spreads the whole subsidy over the life. UseLifeYear 0 divides by
                ' LifeYear; any other value multiplies by the table rate used for straight-line
                ' depreciation. In the acquisition year, unless YearMode, it is prorated by
                ' UseMonths out of 12: Hojo 300,000, LifeYear 5 and 8 months give 40,000.
                If ModuleApplication.Calc.UseLifeYear = 0 Then
                    If ThisYearGet AndAlso Not YearMode Then
                        If ModuleApplication.Calc.Round = 0 Then
                            Calc = RoundDown(Hojo / LifeYear / 12 * UseMonths, 0)
                        ElseIf ModuleApplication.Calc.Round = 1 Then
                            Calc = RoundUp(Hojo / LifeYear / 12 * UseMonths, 0)
                        End If
                    Else
                        If ModuleApplication.Calc.Round = 0 Then
                            Calc = RoundDown(Hojo / LifeYear, 0)
                        ElseIf ModuleApplication.Calc.Round = 1 Then
                            Calc = RoundUp(Hojo / LifeYear, 0)
                        End If
                    End If
                Else
                    If ThisYearGet AndAlso Not YearMode Then
                        If ModuleApplication.Calc.Round = 0 Then
                            If Not SyoukyakuMode = 3 Then
                                Calc = RoundDown(Hojo * FixedPrice(LifeYear) / 12 * UseMonths, 0)
                            Else
                                Calc = RoundDown(Hojo * FixedPriceNew(LifeYear) / 12 * UseMonths, 0)
                            End If
                            '償却済は誤差が発生してしまうため
                        ElseIf ModuleApplication.Calc.Round = 1 Then
                            If Not SyoukyakuMode = 3 Then
                                Calc = RoundUp(Hojo * FixedPrice(LifeYear) / 12 * UseMonths, 0)
                            Else
                                Calc = RoundUp(Hojo * FixedPriceNew(LifeYear) / 12 * UseMonths, 0)
                            End If
                        End If
                    Else
                        If ModuleApplication.Calc.Round = 0 Then
                            If Not SyoukyakuMode = 3 Then
                                Calc = RoundDown(Hojo * FixedPrice(LifeYear), 0)
                            Else
                                Calc = RoundDown(Hojo * FixedPriceNew(LifeYear), 0)
                            End If
                        ElseIf ModuleApplication.Calc.Round = 1 Then
                            If Not SyoukyakuMode = 3 Then
                                Calc = RoundUp(Hojo * FixedPrice(LifeYear), 0)
                            Else
                                Calc = RoundUp(Hojo * FixedPriceNew(LifeYear), 0)
                            End If
                        End If
                    End If
                End If
            ElseIf ModuleApplication.Calc.Subsidy = 2 Then
                ' Subsidy 2 uses the same formulas as Subsidy 1, applied to 90% of the subsidy.
                If ModuleApplication.Calc.UseLifeYear = 0 Then
                    If ThisYearGet AndAlso Not YearMode Then
                        If ModuleApplication.Calc.Round = 0 Then
                            Calc = RoundDown(Hojo * 0.9 / LifeYear / 12 * UseMonths, 0)
                        ElseIf ModuleApplication.Calc.Round = 1 Then
                            Calc = RoundUp(Hojo * 0.9 / LifeYear / 12 * UseMonths, 0)
                        End If
                    Else
                        If ModuleApplication.Calc.Round = 0 Then
                            Calc = RoundDown(Hojo * 0.9 / LifeYear, 0)
                        ElseIf ModuleApplication.Calc.Round = 1 Then
                            Calc = RoundUp(Hojo * 0.9 / LifeYear, 0)
                        End If
                    End If
                Else
                    If ThisYearGet AndAlso Not YearMode Then
                        If ModuleApplication.Calc.Round = 0 Then
                            If Not SyoukyakuMode = 3 Then
                                Calc = RoundDown(Hojo * 0.9 * FixedPrice(LifeYear) / 12 * UseMonths, 0)
                            Else
                                Calc = RoundDown(Hojo * 0.9 * FixedPriceNew(LifeYear) / 12 * UseMonths, 0)
                            End If
                        ElseIf ModuleApplication.Calc.Round = 1 Then
                            If Not SyoukyakuMode = 3 Then
                                Calc = RoundUp(Hojo * 0.9 * FixedPrice(LifeYear) / 12 * UseMonths, 0)
                            Else
                                Calc = RoundUp(Hojo * 0.9 * FixedPriceNew(LifeYear) / 12 * UseMonths, 0)
                            End If
                        End If
                    Else
                        If ModuleApplication.Calc.Round = 0 Then
                            If Not SyoukyakuMode = 3 Then
                                Calc = RoundDown(Hojo * 0.9 * FixedPrice(LifeYear), 0)
                            Else
                                Calc = RoundDown(Hojo * 0.9 * FixedPriceNew(LifeYear), 0)
                            End If
                        ElseIf ModuleApplication.Calc.Round = 1 Then
                            If Not SyoukyakuMode = 3 Then
                                Calc = RoundUp(Hojo * 0.9 * FixedPrice(LifeYear), 0)
                            Else
                                Calc = RoundUp(Hojo * 0.9 * FixedPriceNew(LifeYear), 0)
                            End If
                        End If
                    End If
                End If
            Else
                ' Any other Subsidy setting shows a message and returns 0.
                MsgBox("補助金計算式の選択があいまいです。" & vbNewLine & _
                       "基本マスター登録－基本情報登録でもう一度登録しなおしてください。", MsgBoxStyle.Exclamation, My.Application.Info.ProductName)
                Exit Function
            End If
        ElseIf SyoukyakuMode = 2 OrElse SyoukyakuMode = 4 OrElse True Then
            If IsNumeric(GetHojoPrice) Then
                Hojo = GetHojoPrice
            Else
                Exit Function
            End If
            If Hojo = 0 Then
                Calc = 0
            Else
                If ModuleApplication.Calc.Round = 0 Then
                    Calc = RoundDown(Price_0 * (Hojo / GetPrice), 0)
                ElseIf ModuleApplication.Calc.Round = 1 Then
                    Calc = RoundUp(Price_0 * (Hojo / GetPrice), 0)
                End If
            End If
        End If

        '期中処分で取り崩しする場合そのまま、補助金が残っている場合は年度末と前々年度末 2009/05/26
        If Not ThisYearGet AndAlso Not YearMode Then
            ' The capping happens first, so the amount never exceeds what remains of the subsidy.
            If NowHojoPrice < Calc Then
                Calc = NowHojoPrice
            End If
            ' Subsidy 2 holds back 10% of the original subsidy. Example with GetHojoPrice
            ' 1,000,000, so 100,000 is held: remaining 130,000 with an amount of 50,000 becomes
            ' 30,000. Remaining 100,005 becomes 5, because less than 10 is left above the reserve.
            If ModuleApplication.Calc.Subsidy = 2 Then
                If IsNumeric(GetHojoPrice) Then
                    If NowHojoPrice - (GetHojoPrice * 0.1) < 10 Then
                        Calc = NowHojoPrice - (GetHojoPrice * 0.1)
                    ElseIf NowHojoPrice <= GetHojoPrice * 0.1 Then
                        Calc = 0
                        '残額NowHojoPriceに補助額GetHojoPrice*10％を満たない時
                    ElseIf NowHojoPrice - Calc <= GetHojoPrice * 0.1 Then
                        Calc = NowHojoPrice - (GetHojoPrice * 0.1)
                    End If
                End If
            End If
        End If
        SetHojokinSyoukyaku = Calc
    End Function
    ''数量取得の有無を判定する為の処理
    Public Function CheckSuryou(ByVal SyoukyakuHouhou As ModuleSyoukyaku.enumSyoukyakuHouhou, ByVal zanzonWariai As Int32, ByVal Zanzon1Yen As Int32) As Boolean
        ' True when zanzonWariai is 4, or when it is 1 or 2 and Zanzon1Yen is nonzero; every other
        ' combination, zanzonWariai 3 included, gives False.
        Dim _rtnValue As Boolean
        If (zanzonWariai = 1 OrElse zanzonWariai = 2) AndAlso Zanzon1Yen <> 0 Then _rtnValue = True
        If zanzonWariai = 4 Then _rtnValue = True
        Return _rtnValue
    End Function

    ''残余年数と当期償却年数による
    Public Function CheckToukiSyoukyaku(ByVal SyutokuDate As DateTime, ByVal Suryou As Integer, ByVal ToukiSyoukyaku As Integer, ByVal KisyuZandaka As Decimal, ByVal RestPrice As Decimal, ByVal Bunrui As Integer) As Boolean

        Return False
    End Function
End Module
