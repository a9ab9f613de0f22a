''' <summary>
''' The shared helpers: era dates and times (ModuleDateTime), Shift_JIS lines (ClassShare), the wheel's
''' high word (ModuleGridMouseWheel) and the grid's Left key (DataGridViewEx).
''' </summary>
Public Class ModuleTests

    <Fact>
    Public Sub EraDatesMonthsAndTimes()
        Assert.Equal(20190430, WarekiStructureToSeireki("H31/4/30"))
        ' 明治元年 began on 1 January; the date parser takes 明治 only from 8 September 1868.
        Assert.Equal(18680101, InputDateToInteger("M1/1/1"))
        Assert.Equal(186801, InputMonthToInteger("M1/1"))
        Assert.Equal("R  2. 4. 1", ConvertWarekiDate(20200401))
        Assert.Equal(959, InputTimeToInteger("959"))
    End Sub

    <Fact>
    Public Sub ShiftJisLines()
        ' 4 bytes a line: 全 does not fit after abc and opens the next line with 2 bytes.
        Assert.Equal("abc" & vbCrLf & "全de" & vbCrLf & "f", ClassShare.StringSplit(4, "abc全def"))
    End Sub

    <Fact>
    Public Sub WheelTowardTheUserIsNegative()
        Assert.Equal(120L, HIWORD(&H780000))
        Assert.Equal(-120L, HIWORD(&HFF880000))
    End Sub

    <Fact>
    Public Sub LeftReachesTheFirstColumn()
        Using f As New Form
            Dim dg As New DataGridViewEx With {.ColumnCount = 3, .AllowUserToAddRows = False}
            dg.Rows.Add()
            f.Controls.Add(dg)
            f.Show()
            dg.CurrentCell = dg(1, 0)
            GetType(DataGridView).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(dg, {New KeyEventArgs(Keys.Left)})
            Assert.Equal(0, dg.CurrentCell.ColumnIndex)
        End Using
    End Sub

End Class
