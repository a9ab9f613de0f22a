''' <summary>
''' Holds a fixed table of four financial accounts, each with two integer codes and a name, plus
''' enums used to refer to them. The values of enumZaimuKamokuNo match the array positions in
''' ZaimuKamoku.
''' </summary>
Module ModuleZaimuKamoku

    ''' <summary>
    ''' The order of entries matters because enumZaimuKamokuNo values 0 to 3 are used as indexes
    ''' into this array.
    ''' </summary>
    Public ZaimuKamoku() As stZaimuKamoku = New stZaimuKamoku() _
    { _
        New stZaimuKamoku(690200, 6930, "減価償却費"), _
        New stZaimuKamoku(130100, 2053, "国庫補助金等特別積立金"), _
        New stZaimuKamoku(690300, 6940, "国庫補助金等特別積立金取崩額"), _
        New stZaimuKamoku(800400, 9190, "国庫補助金等特別積立金取崩額（除去等）") _
    }

    Public Structure stZaimuKamoku

        ''' <summary>
        ''' In a Structure, fields declared with Dim are Public.
        ''' </summary>
        Dim KoteiCode As Integer
        Dim KamokuCode As Integer
        Dim KamokuName As String

        Public Sub New(ByVal _koteiCode As Integer, ByVal _kamokuCode As Integer, ByVal _kamokuName As String)
            KoteiCode = _koteiCode
            KamokuCode = _kamokuCode
            KamokuName = _kamokuName
        End Sub

    End Structure

    Public Enum enumZaimuKamokuNo
        GenkaSyoukyakuPos = 0
        KokkoHojokinTokubetuPos
        TumitateTorikuzusiPos
        TumitateJokyoPos
    End Enum
    ''' <summary>
    ''' This enum starts at 1, so its values are one higher than the zero-based positions in
    ''' enumZaimuKamokuNo.
    ''' </summary>
    Public Enum enumGenkaZaimu
        GENKA_SYOUKYAKU = 1
        KOKKO_HOJOKIN_TOKUBETU_TUMITATE
        TOKUBETU_TUMITATE
        KOKKO_HOJOKIN_TOKUBETU_TORIKUZUSI
    End Enum

End Module
