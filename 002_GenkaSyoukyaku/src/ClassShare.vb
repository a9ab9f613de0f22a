' Shared helpers for key filtering and for measuring and cutting text by Shift_JIS byte counts.
' Each IsKey function returns the typed character when it is allowed and vbNullChar when it is
' not, so the result can be handed back to a KeyPress handler. The IsMaxLength overloads reject a
' key when LenB of the text plus that key would exceed MaxLength. IsKeyDate chains that length
' check with its own character rules. StringSplit and MidB cut text by byte counts in the same
' way.
Imports System.Text
Public Class ClassShare
    ''' <summary>
    ''' Letters IsKeyDate accepts besides digits and separators. The key is upper-cased first, so
    ''' the lower-case forms pass too.
    ''' </summary>
    Private Shared dateChar() As Char = {"M"c, "T"c, "S"c, "H"c}

    Public Shared Function IsKeyNumericWithHyphen(ByVal key As Char) As Char
        ' And binds tighter than Or, so this reads as a digit range, or one extra symbol, or
        ' Backspace, Tab or Enter. The control keys always pass, so editing and moving between
        ' fields keep working; the sibling filters below follow the same pattern.
        If "0" <= key And key <= "9" Or key = "-" Or key = vbBack Or key = vbTab Or key = vbCr Then
            Return key
        Else
            Return vbNullChar
        End If
    End Function

    Public Shared Function IsKeyNumeric(ByVal key As Char) As Char
        If "0" <= key And key <= "9" Or key = vbBack Or key = vbTab Or key = vbCr Then
            Return key
        Else
            Return vbNullChar
        End If
    End Function
    Public Shared Function IsKeyNumericWithDecimal(ByVal key As Char) As Char
        If "0" <= key And key <= "9" Or key = "." Or key = vbBack Or key = vbTab Or key = vbCr Then
            Return key
        Else
            Return vbNullChar
        End If
    End Function

    Public Shared Function IsKeyCurrency(ByVal key As Char) As Char
        If "0" <= key And key <= "9" Or key = "," Or key = vbBack Or key = vbTab Or key = vbCr Then
            Return key
        Else
            Return vbNullChar
        End If
    End Function
    Public Shared Function IsKeyCurrencyWithDecimal(ByVal key As Char) As Char
        If "0" <= key And key <= "9" Or key = "," Or key = "." Or key = vbBack Or key = vbTab Or key = vbCr Then
            Return key
        Else
            Return vbNullChar
        End If
    End Function
    Public Shared Function IsKeyDate(ByRef textBox As TextBox, ByVal key As Char) As Char
        ' The length check runs first and may clear the selected text, even if the character rules
        ' below then reject the key.
        If IsMaxLength(textBox, key) = vbNullChar Then Return vbNullChar
        key = Char.ToUpper(key)
        ' A lower-case "m" becomes "M" and matches dateChar. The upper-cased key is what gets
        ' returned, so the box receives capitals.
        If Not (IsKeyNumeric(key) <> vbNullChar Or key = "/" Or key = "." Or CheckdateKey(key)) Then
            Return vbNullChar
        End If
        Return key
    End Function

    Private Shared Function CheckdateKey(ByVal key As Char) As Boolean
        For i = 0 To dateChar.Length - 1
            If key = dateChar(i) Then Return True
        Next i
        Return False
    End Function

    ''' <summary>
    ''' 入力された文字（key)により最大バイト数を超える場合は無視する。
    ''' </summary>
    ''' <param name="textBox">テキストボックス</param>
    ''' <param name="key">e.KeyPressEventArgs.KeyChar</param>
    ''' <returns>超えない場合、入力キー 超える場合、vbNullChar</returns>
    ''' <remarks>IsKeyNumeric、IsKeyCurrency等と合わせて使う</remarks>
    Public Overloads Shared Function IsMaxLength(ByRef textBox As TextBox, ByVal key As Char) As Char
        Dim retKey As Char = key
        ' The selection is deleted before measuring, so the count reflects the text after the key
        ' replaces it. This happens even when the key is then refused.
        If textBox.SelectionLength > 0 Then textBox.SelectedText = ""
        If textBox.MaxLength > 0 Then
            Try
                ' Keys below space, such as Backspace and Enter, are never refused. The key is
                ' counted as if appended, whatever the caret position. With MaxLength 10, nine
                ' half-width characters plus one full-width key give 11 bytes, so the key is
                ' dropped. If measuring throws, the key is let through.
                If key >= " "c AndAlso LenB(textBox.Text + key) > textBox.MaxLength Then
                    retKey = vbNullChar
                End If
            Catch
            End Try
        End If
        Return retKey
    End Function

    ''' <summary>
    ''' 入力された文字（key)により最大バイト数を超える場合は無視する。
    ''' </summary>
    ''' <param name="richTextBox">テキストボックス</param>
    ''' <param name="key">e.KeyPressEventArgs.KeyChar</param>
    ''' <returns>超えない場合、入力キー 超える場合、vbNullChar</returns>
    ''' <remarks>IsKeyNumeric、IsKeyCurrency等と合わせて使う</remarks>
    Public Overloads Shared Function IsMaxLength(ByRef richTextBox As RichTextBox, ByVal key As Char) As Char
        Dim retKey As Char = key
        If richTextBox.SelectionLength > 0 Then richTextBox.SelectedText = ""
        If richTextBox.MaxLength > 0 Then
            Try
                If key >= " "c AndAlso LenB(richTextBox.Text + key) > richTextBox.MaxLength Then
                    retKey = vbNullChar
                End If
            Catch
            End Try
        End If
        Return retKey
    End Function
    ''' <summary>
    ''' 入力された文字（key)により最大バイト数を超える場合は無視する。
    ''' </summary>
    ''' <param name="textCell">テキストボックス</param>
    ''' <param name="key">e.KeyPressEventArgs.KeyChar</param>
    ''' <returns>超えない場合、入力キー 超える場合、vbNullChar</returns>
    ''' <remarks>IsKeyNumeric、IsKeyCurrency等と合わせて使う</remarks>
    Public Overloads Shared Function IsMaxLength(ByRef textCell As Object, ByVal key As Char) As Char
        ' Only a DataGridViewTextBoxEditingControl is checked. Any other object gets its key back
        ' unchanged.
        Dim retKey As Char = key
        Dim tb As DataGridViewTextBoxEditingControl
        If TypeOf textCell Is DataGridViewTextBoxEditingControl Then
            tb = CType(textCell, DataGridViewTextBoxEditingControl)
            If tb.SelectionLength > 0 Then tb.SelectedText = ""
            If tb.MaxLength > 0 Then
                Try
                    If key >= " "c AndAlso LenB(tb.Text + key) > tb.MaxLength Then
                        retKey = vbNullChar
                    End If
                Catch
                End Try
            End If
        End If
        Return retKey
    End Function

    ''' <summary>
    ''' 文字列のバイト数を返します。
    ''' </summary>
    ''' <param name="value">バイト数を計測する文字列</param>
    ''' <returns>バイト数</returns>
    Public Shared Function LenB(ByVal Value As String) As Integer
        ' Half-width ASCII counts 1 byte and full-width Japanese characters count 2. "A" followed
        ' by one kanji therefore gives 3.
        Return Encoding.GetEncoding("Shift_JIS").GetByteCount(Value)
    End Function

    ''' <summary>
    ''' Inserts vbCrLf so that no line exceeds strLenB bytes. With strLenB 5, "ABCD" reaches 4, then
    ''' a kanji would make 6, so the break goes before the kanji and counting restarts at 2. A
    ''' string that fills a line exactly ends with vbCrLf.
    ''' </summary>
    Public Shared Function StringSplit(ByVal strLenB As Integer, ByVal Value As String) As String
        Dim cnt As Integer = 0
        Dim fld As String = ""
        Dim enc As Encoding = Encoding.GetEncoding("Shift_JIS")
        For i As Integer = 0 To Value.Length - 1
            If (enc.GetByteCount(Value(i))) = 1 Then
                cnt = cnt + 1
            Else
                cnt = cnt + 2
            End If
            If (cnt < strLenB) Then
                fld = fld & Value(i)
            Else
                ' Hitting the limit exactly keeps the character on this line and resets the count
                ' to 0.
                If (cnt = strLenB) Then
                    fld = fld & Value(i) & vbCrLf
                    cnt = 0
                Else
                    fld = fld & vbCrLf & Value(i)
                    cnt = 2
                End If
            End If
        Next
        Return fld
    End Function

    ''' <summary>
    ''' Byte-based substring over Shift_JIS. Start is a 1-based byte position, and a Length of 0, or
    ''' one past the end, means "to the end". Start must fall within the string's byte length for
    ''' the copy below to fit.
    ''' </summary>
    Public Shared Function MidB(ByVal str As String, ByVal Start As Integer, Optional ByVal Length As Integer = 0) As String

        'Strは、文字列式でから文字を取り出す対象の文字列を表します。
        'Startは、文字列の取り出しを開始する最初の文字の位置を表す Long 型の値です。

        'Lengthは、バイト数で取り出す文字数を表す Variant(Long) 型の値です。
        '省略するか、文字列内の文字数（バイト数）よりも大きな値を指定した場合は、文字列の末尾までのすべての文字（バイト数）が返されます。
        If str = "" Then Return ""

        '取り出される文字（バイト数）の数を返す
        Dim rest As Integer = (System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount(str) - Start) + 1

        'Startに対して、後ろの文字数が指定文字数に満たない時は後ろの文字数を設定
        If Length = 0 OrElse rest < Length Then
            Length = rest
        End If

        Dim enc As Encoding = System.Text.Encoding.GetEncoding("Shift-JIS")
        Dim buf As Byte() = New Byte(Length - 1) {}
        ' Start - 1 turns the 1-based position into an array index. For "AB" plus one kanji (4
        ' bytes), Start 2 and Length 2 copy "B" and only the kanji's first byte; the checks below
        ' trim such a partial last character.
        Array.Copy(enc.GetBytes(str), Start - 1, buf, 0, Length)
        Dim ret As String = enc.GetString(buf)
        Dim retLenB As Integer = System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount(ret)

        If Asc(Right(ret, 1)) = 0 Then
            Return ret.Substring(0, ret.Length - 1)     '最後の１バイトが半角文字の後半部の場合は削除する
        ElseIf Length = retLenB - 1 Then
            Return ret.Substring(0, ret.Length - 1)     '２バイト文字の途中を返そうとしたとき、後半部を削除する
        Else
            Return ret
        End If

    End Function

End Class
