''' <summary>The row and block windows, each opened from its ribbon button on a filled sheet.</summary>
Public Class RowTests

    ''' <summary>Fills rows ("|") of cells (",") from A1, merges merge, selects the block, clicks the
    ''' button, types the inputs ("name=value;...") and presses 确定.</summary>
    Private Shared Function Run(label As String, data As String, Optional inputs As String = "", Optional merge As String = Nothing) As Excel.Worksheet
        Dim host = ExcelSession()
        Dim sh As Excel.Worksheet = host.Excel.ActiveSheet
        Dim rows = data.Split("|"c)
        For i = 0 To rows.Length - 1
            Dim cells = rows(i).Split(","c)
            For j = 0 To cells.Length - 1
                ' Formula takes each piece as typed, so an empty piece leaves the cell blank and a
                ' piece such as 2024-01-05 is read by Excel as a date.
                sh.Cells(i + 1, j + 1).Formula = cells(j)
            Next
        Next
        If merge IsNot Nothing Then sh.Range(merge).Merge()
        ' The block covers rows.Length rows and as many columns as the first row has pieces. For
        ' example, "a,1|,2" selects A1:B2.
        sh.Range("A1", sh.Cells(rows.Length, rows(0).Split(","c).Length)).Select()
        host.Click(label)
        ' The window the button opened is taken to be the last open form.
        Dim f = System.Windows.Forms.Application.OpenForms.Cast(Of System.Windows.Forms.Form)().Last()
        ' Each input is "control=value". RemoveEmptyEntries makes the default "" mean no input at
        ' all.
        For Each p In inputs.Split({";"c}, StringSplitOptions.RemoveEmptyEntries)
            f.Controls(p.Split("="c)(0)).Text = p.Split("="c)(1)
        Next
        CType(f.Controls("确定"), System.Windows.Forms.Button).PerformClick()
        f.Close()
        Return sh
    End Function

    ''' <summary>The texts of the first n cells of a column, joined by ",".</summary>
    Private Shared Function Col(sh As Excel.Worksheet, c As Integer, n As Integer) As String
        ' This uses each cell's displayed Text, so a blank cell adds an empty string, as in the
        ' trailing "," of "a,b,c,".
        Return String.Join(",", Enumerable.Range(1, n).Select(Function(i) CStr(sh.Cells(i, c).Text)))
    End Function

    <Fact> Public Sub FillBlanks()
        Dim sh = Run("填充空白行", "a,1|,2|b,|,4")
        ' A blank cell takes the value above it: A2 gets a, A4 gets b and B3 gets 2.
        Assert.Equal("a,a,b,b", Col(sh, 1, 4))
        Assert.Equal("1,2,2,4", Col(sh, 2, 4))
    End Sub

    <Fact> Public Sub DeleteBlankRows()
        ' The blank rows 2 and 4 are removed, so a, b and c move up and row 4 is left empty.
        Assert.Equal("a,b,c,", Col(Run("删除空白行", "a,1|,|b,2|,|c,3"), 1, 4))
    End Sub

    <Fact> Public Sub DeleteDuplicateRows()
        ' Only the second "a,1" repeats an earlier whole row. "a,2" differs in column B and stays.
        Dim sh = Run("删除重复行", "a,1|b,2|a,1|a,2")
        Assert.Equal("a,b,a,", Col(sh, 1, 4))
        Assert.Equal("1,2,2,", Col(sh, 2, 4))
    End Sub

    <Fact> Public Sub DeleteEveryNthRow()
        ' With interval 2, rows 2 and 4 are removed, leaving 1,3,5 and an empty fourth row.
        Assert.Equal("1,3,5,", Col(Run("隔行删除行", "1|2|3|4|5", "间隔=2"), 1, 4))
    End Sub

    <Fact> Public Sub InsertRowsEveryN()
        ' After every 2 rows, 2 empty rows are inserted: 1,2, two blanks, 3,4, two blanks, then 5.
        Assert.Equal("1,2,,,3,4,,,5", Col(Run("等距插入行", "1|2|3|4|5", "间隔=2;行数=2"), 1, 9))
    End Sub

    <Fact> Public Sub InsertRowAtEachChange()
        ' An empty row goes where the value changes (a to b, b to c), but not between the two a
        ' rows.
        Assert.Equal("a,a,,b,,c", Col(Run("分类插入行", "a|a|b|c"), 1, 6))
    End Sub

    <Fact> Public Sub InsertTitleRows()
        ' The header row is repeated before each further 2 data rows, so 姓名 appears again before
        ' 王.
        Dim sh = Run("填充插入行", "姓名,工资|张,1|李,2|王,3", "间隔=2")
        Assert.Equal("姓名,张,李,姓名,王", Col(sh, 1, 5))
        Assert.Equal("工资,1,2,工资,3", Col(sh, 2, 5))
    End Sub

    <Fact> Public Sub ColourEveryNthRow()
        Dim sh = Run("填充颜色行", "1|2|3|4", "间隔=2")
        ' Rows 2 and 4 get one colour and rows 1 and 3 the other.
        Assert.Equal({16777215.0, 65535.0, 16777215.0, 65535.0}, Enumerable.Range(1, 4).Select(Function(i) CDbl(sh.Cells(i, 1).Interior.Color)))
    End Sub

    <Fact> Public Sub SubtotalByGroup()
        Dim sh = Run("小计+分类", "a,1|a,2|b,3")
        ' A 小计 row follows each run of equal keys and holds its sum: 1+2=3 for a, and 3 for b.
        Assert.Equal("a,a,小计,b,小计", Col(sh, 1, 5))
        Assert.Equal("1,2,3,3,3", Col(sh, 2, 5))
    End Sub

    <Fact> Public Sub SubtotalEveryN()
        Dim sh = Run("小计+等距", "x,1|y,2|z,4", "间隔=2")
        ' Every 2 rows get a subtotal: 1+2=3, then 4 for the last row on its own.
        Assert.Equal("x,y,小计,z,小计", Col(sh, 1, 5))
        Assert.Equal("1,2,3,4,4", Col(sh, 2, 5))
    End Sub

    <Fact> Public Sub SubtotalAndTotal()
        Dim sh = Run("小计+汇总", "a,1|a,2|b,3")
        ' 合计 adds up the subtotals: 3+3=6.
        Assert.Equal("a,a,小计,b,小计,合计", Col(sh, 1, 6))
        Assert.Equal("1,2,3,3,3,6", Col(sh, 2, 6))
    End Sub

    <Fact> Public Sub SubtotalByYearMonth()
        Dim sh = Run("小计年月", "2024-01-05,1|2024-01-20,2|2024-02-01,3")
        ' Substring(22) skips the two January texts, 10 characters each plus a comma, so the check
        ' starts at the first 小计.
        Assert.Equal("小计,2024-02-01,小计", Col(sh, 1, 5).Substring(22))
        Assert.Equal("1,2,3,3,3", Col(sh, 2, 5))
    End Sub

    <Fact> Public Sub SampleRandomRows()
        ' The sample goes to the active sheet, not sh, so Application.ActiveSheet is read. The two
        ' rows must come in ascending order with nothing in row 3.
        Dim s = Col(Run("抽样随机", "1|2|3|4", "行数=2").Application.ActiveSheet, 1, 3).Split(","c)
        Assert.True(CInt(s(0)) < CInt(s(1)) AndAlso s(2) = "")
    End Sub

    <Fact> Public Sub SampleEveryNthRow()
        Assert.Equal("2,4,", Col(Run("抽样等距", "1|2|3|4|5", "间隔=2").Application.ActiveSheet, 1, 3))
    End Sub

    <Fact> Public Sub SampleSpreadRows()
        ' Two rows spread over four gives rows 1 and 3.
        Assert.Equal("1,3,", Col(Run("抽样样本量", "1|2|3|4", "行数=2").Application.ActiveSheet, 1, 3))
    End Sub

    <Fact> Public Sub MergeEqualRuns()
        Dim sh = Run("移动合并", "a,1|a,2|b,3")
        ' The equal run a,a is merged into A1:A2 with the top text kept; b stays unmerged.
        Assert.Equal("$A$1:$A$2", sh.Range("A2").MergeArea.Address())
        Assert.Equal("a,,b", Col(sh, 1, 3))
        Assert.False(CBool(sh.Range("A3").MergeCells))
    End Sub

    <Fact> Public Sub SplitMergedCells()
        Dim sh = Run("拆分单元格", "a,1|,2", merge:="A1:A2")
        ' Splitting A1:A2 writes the merged value into each cell.
        Assert.Equal("a,a", Col(sh, 1, 2))
        Assert.False(CBool(sh.Range("A1").MergeCells))
    End Sub

    <Fact> Public Sub MergeBlanksDown()
        Dim sh = Run("向下合并行", "a,1|,2|b,3|,4|,5")
        ' Each blank cell joins the filled cell above it, giving A1:A2 and A3:A5.
        Assert.Equal("$A$3:$A$5", sh.Range("A4").MergeArea.Address())
        Assert.Equal("$A$1:$A$2", sh.Range("A1").MergeArea.Address())
    End Sub

    <Fact> Public Sub MergeKeepingTexts()
        Dim sh = Run("保留内容合并", "a,b|c,", "分隔符=-")
        ' The texts are joined in row order with the typed separator, skipping the blank B2, and
        ' the whole block is merged.
        Assert.Equal("a-b-c", sh.Range("A1").Text)
        Assert.Equal("$A$1:$B$2", sh.Range("B2").MergeArea.Address())
    End Sub

    <Fact> Public Sub SumPerMergedArea()
        ' The merged A1:A2 gets the sum of the B cells beside it, 1+2=3; the count test below
        ' expects 2.
        Assert.Equal("3,,y", Col(Run("C合并求和", "x,1|,2|y,3", merge:="A1:A2"), 1, 3))
    End Sub

    <Fact> Public Sub CountPerMergedArea()
        Assert.Equal("2,,y", Col(Run("C合并计数", "x,1|,2|y,3", merge:="A1:A2"), 1, 3))
    End Sub
    <Fact> Public Sub RefusesOneCellACountThatIsNoWholeNumberAndASampleLargerThanTheRows()
        ' A one-cell selection, interval 1.5, interval x, and a sample of 3 from 2 rows must each
        ' raise one 提示 box. sh is assigned inside the lambda so the unchanged data can be checked
        ' afterwards.
        Assert.Equal("提示;", Answering(Sub() Run("删除空白行", "a")))
        Dim sh As Excel.Worksheet = Nothing
        Assert.Equal("提示;", Answering(Sub() sh = Run("隔行删除行", "1|2|3", "间隔=1.5")))
        Assert.Equal("1,2,3", Col(sh, 1, 3))
        Assert.Equal("提示;", Answering(Sub() Run("抽样等距", "1|2|3", "间隔=x")))
        Assert.Equal("提示;", Answering(Sub() Run("抽样样本量", "1|2", "行数=3")))
    End Sub
End Class
