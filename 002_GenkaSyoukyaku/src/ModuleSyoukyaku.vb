''' <summary>
''' Provides lookups for depreciation calculations: a numbered set of depreciation methods, a table
''' that maps a useful life in years to six coefficients, and functions that turn method and
''' residual-ratio codes into display labels. The functions keep no shared state, and each one is a
''' single Select Case on its input. Method names are looked up by plain Integer, so callers can
''' pass either an enum member or a stored numeric code. Codes that are not recognised return an
''' empty string, and lives outside 2 to 50 return an array of six zeros rather than raising an
''' error.
''' </summary>
Module ModuleSyoukyaku

    ''' <summary>
    ''' Members take consecutive values from 1, so Kyu_Teigaku is 1, Kyu_Teiritu 2, Shin_Teigaku 3,
    ''' Shin_Teiritu 4 and Shin_Teiritu200404 5.
    ''' </summary>
    Public Enum enumSyoukyakuHouhou
        Kyu_Teigaku = 1 '旧定額法
        Kyu_Teiritu '旧定率法
        Shin_Teigaku '定額法
        Shin_Teiritu '定率法250
        Shin_Teiritu200404 '定率法200
        ''' <summary>
        ''' The names from here on are aliases that reuse the values above, so Teigaku and
        ''' Kyu_Teigaku are both 1 and are treated the same way everywhere.
        ''' </summary>
        Teigaku = Kyu_Teigaku
        Teiritu = Kyu_Teiritu
        H19_teigaku = Shin_Teigaku
        H19_teiritu = Shin_Teiritu
        H24_teiritu = Shin_Teiritu200404
    End Enum

    ''' <summary>
    ''' 【関数】 ArraySyoukyakuRitu
    ''' </summary>
    ''' <param name="LifeYear">耐用年数</param>
    ''' <returns>耐用年数に対応する償却率等の係数（6要素）</returns>
    Public Function ArraySyoukyakuRitu(ByRef LifeYear As Integer) As Double()

        ' The match is on the exact whole number of years, and every row has six elements (indexes
        ' 0 to 5). Each call builds a new array, so a caller that changes the result does not
        ' change what later calls return.
        Select Case LifeYear
            Case 2
                ' In the 2-year row the last two coefficients are zero, unlike every other row
                ' from 3 to 50.
                ArraySyoukyakuRitu = New Double(5) {0.5, 0.684, 0.5, 1, 0, 0}

            Case 3
                ArraySyoukyakuRitu = New Double(5) {0.333, 0.536, 0.334, 0.833, 1, 0.02789}

            Case 4
                ArraySyoukyakuRitu = New Double(5) {0.25, 0.438, 0.25, 0.625, 1, 0.05274}

            Case 5
                ArraySyoukyakuRitu = New Double(5) {0.2, 0.369, 0.2, 0.5, 1, 0.06249}

            Case 6
                ArraySyoukyakuRitu = New Double(5) {0.166, 0.319, 0.167, 0.417, 0.5, 0.05776}

            Case 7
                ArraySyoukyakuRitu = New Double(5) {0.142, 0.28, 0.143, 0.357, 0.5, 0.05496}

            Case 8
                ArraySyoukyakuRitu = New Double(5) {0.125, 0.25, 0.125, 0.313, 0.334, 0.05111}

            Case 9
                ArraySyoukyakuRitu = New Double(5) {0.111, 0.226, 0.112, 0.278, 0.334, 0.04731}

            Case 10
                ArraySyoukyakuRitu = New Double(5) {0.1, 0.206, 0.1, 0.25, 0.334, 0.04448}

            Case 11
                ArraySyoukyakuRitu = New Double(5) {0.09, 0.189, 0.091, 0.227, 0.25, 0.04123}

            Case 12
                ArraySyoukyakuRitu = New Double(5) {0.083, 0.175, 0.084, 0.208, 0.25, 0.0387}

            Case 13
                ArraySyoukyakuRitu = New Double(5) {0.076, 0.162, 0.077, 0.192, 0.2, 0.03633}

            Case 14
                ArraySyoukyakuRitu = New Double(5) {0.071, 0.152, 0.072, 0.179, 0.2, 0.03389}

            Case 15
                ArraySyoukyakuRitu = New Double(5) {0.066, 0.142, 0.067, 0.167, 0.2, 0.03217}

            Case 16
                ArraySyoukyakuRitu = New Double(5) {0.062, 0.134, 0.063, 0.156, 0.167, 0.03063}

            Case 17
                ArraySyoukyakuRitu = New Double(5) {0.058, 0.127, 0.059, 0.147, 0.167, 0.02905}

            Case 18
                ArraySyoukyakuRitu = New Double(5) {0.055, 0.12, 0.056, 0.139, 0.143, 0.02757}

            Case 19
                ArraySyoukyakuRitu = New Double(5) {0.052, 0.114, 0.053, 0.132, 0.143, 0.02616}

            Case 20
                ArraySyoukyakuRitu = New Double(5) {0.05, 0.109, 0.05, 0.125, 0.143, 0.02517}

            Case 21
                ArraySyoukyakuRitu = New Double(5) {0.048, 0.104, 0.048, 0.119, 0.125, 0.02408}

            Case 22
                ArraySyoukyakuRitu = New Double(5) {0.046, 0.099, 0.046, 0.114, 0.125, 0.02296}

            Case 23
                ArraySyoukyakuRitu = New Double(5) {0.044, 0.095, 0.044, 0.109, 0.112, 0.02226}

            Case 24
                ArraySyoukyakuRitu = New Double(5) {0.042, 0.092, 0.042, 0.104, 0.112, 0.02157}

            Case 25
                ArraySyoukyakuRitu = New Double(5) {0.04, 0.088, 0.04, 0.1, 0.112, 0.02058}

            Case 26
                ArraySyoukyakuRitu = New Double(5) {0.039, 0.085, 0.039, 0.096, 0.1, 0.01989}

            Case 27
                ArraySyoukyakuRitu = New Double(5) {0.037, 0.082, 0.038, 0.093, 0.1, 0.01902}

            Case 28
                ArraySyoukyakuRitu = New Double(5) {0.036, 0.079, 0.036, 0.089, 0.091, 0.01866}

            Case 29
                ArraySyoukyakuRitu = New Double(5) {0.035, 0.076, 0.035, 0.086, 0.091, 0.01803}

            Case 30
                ArraySyoukyakuRitu = New Double(5) {0.034, 0.074, 0.034, 0.083, 0.084, 0.01766}

            Case 31
                ArraySyoukyakuRitu = New Double(5) {0.033, 0.072, 0.033, 0.081, 0.084, 0.01688}

            Case 32
                ArraySyoukyakuRitu = New Double(5) {0.032, 0.069, 0.032, 0.078, 0.084, 0.01655}

            Case 33
                ArraySyoukyakuRitu = New Double(5) {0.031, 0.067, 0.031, 0.076, 0.077, 0.01585}

            Case 34
                ArraySyoukyakuRitu = New Double(5) {0.03, 0.066, 0.03, 0.074, 0.077, 0.01532}

            Case 35
                ArraySyoukyakuRitu = New Double(5) {0.029, 0.064, 0.029, 0.071, 0.072, 0.01532}

            Case 36
                ArraySyoukyakuRitu = New Double(5) {0.028, 0.062, 0.028, 0.069, 0.072, 0.01494}

            Case 37
                ArraySyoukyakuRitu = New Double(5) {0.027, 0.06, 0.028, 0.068, 0.072, 0.01425}

            Case 38
                ArraySyoukyakuRitu = New Double(5) {0.027, 0.059, 0.027, 0.066, 0.067, 0.01393}

            Case 39
                ArraySyoukyakuRitu = New Double(5) {0.026, 0.057, 0.026, 0.064, 0.067, 0.0137}

            Case 40
                ArraySyoukyakuRitu = New Double(5) {0.025, 0.056, 0.025, 0.063, 0.067, 0.01317}

            Case 41
                ArraySyoukyakuRitu = New Double(5) {0.025, 0.055, 0.025, 0.061, 0.063, 0.01306}

            Case 42
                ArraySyoukyakuRitu = New Double(5) {0.024, 0.053, 0.024, 0.06, 0.063, 0.01261}

            Case 43
                ArraySyoukyakuRitu = New Double(5) {0.024, 0.052, 0.024, 0.058, 0.059, 0.01248}

            Case 44
                ArraySyoukyakuRitu = New Double(5) {0.023, 0.051, 0.023, 0.057, 0.059, 0.0121}

            Case 45
                ArraySyoukyakuRitu = New Double(5) {0.023, 0.05, 0.023, 0.056, 0.059, 0.01175}

            Case 46
                ArraySyoukyakuRitu = New Double(5) {0.022, 0.049, 0.022, 0.054, 0.056, 0.01175}

            Case 47
                ArraySyoukyakuRitu = New Double(5) {0.022, 0.048, 0.022, 0.053, 0.056, 0.01153}

            Case 48
                ArraySyoukyakuRitu = New Double(5) {0.021, 0.047, 0.021, 0.052, 0.053, 0.01126}

            Case 49
                ArraySyoukyakuRitu = New Double(5) {0.021, 0.046, 0.021, 0.051, 0.053, 0.01102}

            Case 50
                ArraySyoukyakuRitu = New Double(5) {0.02, 0.045, 0.02, 0.05, 0.053, 0.01072}

            ' Any life below 2 or above 50, including 0 and negative values, falls through to
            ' here. The result still has six elements, so callers that index 0 to 5 do not fail.
            Case Else
                ArraySyoukyakuRitu = New Double(5) {0, 0, 0, 0, 0, 0}

        End Select

    End Function
    '【関数】　GetSyoukyakuHouhouName
    Public Function GetSyoukyakuHouhouName(ByVal SyoukyakuType As Integer) As String

        ' Setting the return value first means an unmatched code returns an empty string rather
        ' than Nothing. Without this line the function would return Nothing for codes such as 0 or
        ' 6.
        GetSyoukyakuHouhouName = ""

        ' The enum members widen to Integer for the comparison. An alias such as H19_teigaku (3)
        ' matches the Shin_Teigaku case and gets the label "定額法".
        Select Case SyoukyakuType
            Case enumSyoukyakuHouhou.Kyu_Teigaku
                GetSyoukyakuHouhouName = "旧定額法"

            Case enumSyoukyakuHouhou.Kyu_Teiritu
                GetSyoukyakuHouhouName = "旧定率法"

            Case enumSyoukyakuHouhou.Shin_Teigaku
                GetSyoukyakuHouhouName = "定額法"

            Case enumSyoukyakuHouhou.Shin_Teiritu
                GetSyoukyakuHouhouName = "定率法250"

            Case enumSyoukyakuHouhou.Shin_Teiritu200404
                GetSyoukyakuHouhouName = "定率法200"

        End Select

    End Function

    ''' <summary>
    ''' Turns residual-ratio codes 1 to 4 into labels. These codes are plain literals here and are
    ''' not tied to any enum.
    ''' </summary>
    Public Function GetzanzonWariaiName(ByVal ZanzonWariaiType As Integer) As String

        ' As in GetSyoukyakuHouhouName, this default keeps an unmatched code from returning
        ' Nothing.
        GetzanzonWariaiName = ""

        Select Case ZanzonWariaiType
            Case 1
                GetzanzonWariaiName = "10％"

            Case 2
                GetzanzonWariaiName = "5％"

            Case 3
                GetzanzonWariaiName = "0％"

            Case 4
                GetzanzonWariaiName = "1円"

        End Select

    End Function

End Module
