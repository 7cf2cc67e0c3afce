' IxtaVex's cell text, value and protection tools, each opened from its ribbon button.
Public Class CellTests
    ''' <summary>
    ''' The test framework builds one instance per test, so each test gets its own fresh session.
    ''' </summary>
    Private ReadOnly host As HostSession = ExcelSession()

    ''' <summary>Types the texts into A1, A2… of the new workbook's sheet and selects them.</summary>
    Private Function Fill(ParamArray texts() As String) As Excel.Worksheet
        Dim sh As Excel.Worksheet = host.Excel.ActiveSheet
        For i = 1 To texts.Length
            ' Formula is set instead of Value, so "=1+1" becomes a formula and "'12" is stored as
            ' text.
            sh.Cells(i, 1).Formula = texts(i - 1)
        Next
        ' With one text the range is A1:A1, so Fill("") selects the single empty cell.
        sh.Range("A1", "A" & texts.Length).Select()
        Return sh
    End Function

    ''' <summary>Clicks the ribbon button, fills the window's boxes (name, text, …; a radio button
    ''' is checked) and clicks the window's button.</summary>
    Private Function Run(label As String, button As String, ParamArray inputs() As String) As Object
        host.Click(label)
        ' The window just opened is the last open form. It is typed Object so
        ' Controls(name).Checked and .Text are bound late.
        Dim f As Object = Windows.Forms.Application.OpenForms(Windows.Forms.Application.OpenForms.Count - 1)
        ' Inputs are name/value pairs. A radio button entry still needs a value placeholder (""),
        ' or the pairs shift by one.
        For i = 0 To inputs.Length - 1 Step 2
            ' Controls(name) finds direct child controls only, so the named boxes must sit
            ' directly on the form.
            If inputs(i).StartsWith("Radio") Then f.Controls(inputs(i)).Checked = True Else f.Controls(inputs(i)).Text = inputs(i + 1)
        Next
        ' An empty button name opens the window without clicking, so the colour test can start a
        ' timer before clicking.
        If button <> "" Then f.Controls(button).PerformClick()
        Return f
    End Function

    ''' <summary>True when the action shows a message box (which is closed).</summary>
    Private Shared Function Refuses(action As Action) As Boolean
        Dim shown = False
        Dim t As New Windows.Forms.Timer With {.Interval = 50}
        AddHandler t.Tick, Sub()
                               For Each f In Windows.Forms.Application.OpenForms.Cast(Of Windows.Forms.Form)().ToList()
                                   ' Only forms whose type is named MessageBoxForm count, and each
                                   ' one found is closed so the action can return.
                                   If f.GetType().Name = "MessageBoxForm" Then shown = True : f.Close()
                               Next
                           End Sub
        t.Start()
        action()
        t.Dispose()
        Return shown
    End Function

    Private Shared Function Texts(sh As Excel.Worksheet, ParamArray cells() As String) As String()
        ' Text gives the displayed, formatted text and not the stored value.
        Return cells.Select(Function(a) CStr(sh.Range(a).Text)).ToArray()
    End Function

    <Fact>
    Public Sub PrefixAndSuffixGoAroundEachCellAndBothEmptyIsRefused()
        Dim sh = Fill("a", "b")
        ' Both boxes left empty are refused.
        Assert.True(Refuses(Sub() Run("Z前后缀", "Button1")))
        Run("Z前后缀", "Button1", "Text1", "[", "Text2", "]")
        Assert.Equal({"[a]", "[b]"}, Texts(sh, "A1", "A2"))
    End Sub

    <Fact>
    Public Sub SequenceNumbersUseStartAndStepAndAStepThatIsNoNumberIsRefused()
        Dim sh = Fill("a", "b")
        Assert.True(Refuses(Sub() Run("Z添加序号", "Button1", "Text2", "x")))
        Run("Z添加序号", "Button1", "Text1", "1", "Text2", "2")
        ' Start 1 and step 2 number the cells 1, 3, …, placed before the text.
        Assert.Equal({"1a", "3b"}, Texts(sh, "A1", "A2"))
    End Sub

    <Fact>
    Public Sub TenThousandsAreAFormatAndTheValueStays()
        Dim sh = Fill("123456", "x")
        Run("Z万元后缀", "Button1")
        ' 123456 is shown divided by ten thousand as 12.3456万元, while the stored value stays
        ' 123456. Non-numbers are left alone.
        Assert.Equal({"12.3456万元", "x"}, Texts(sh, "A1", "A2"))
        Assert.Equal(123456.0, sh.Range("A1").Value)
    End Sub

    <Fact>
    Public Sub DatesGetTheChosenSeparator()
        Dim sh = Fill("2024-1-5", "2023/12/31", "1.5")
        Run("Z日期间隔符", "Button1", "ComboBox1", ".")
        ' Dates are written with two-digit months and days (2024-1-5 becomes 2024.01.05). The
        ' plain number 1.5 is untouched.
        Assert.Equal({"2024.01.05", "2023.12.31", "1.5"}, Texts(sh, "A1", "A2", "A3"))
    End Sub

    <Fact>
    Public Sub CellsWithTheKeywordTurnRed()
        Dim sh = Fill("苹果汁", "香蕉")
        Assert.True(Refuses(Sub() Run("Z高亮显示关键字", "Button1")))
        Run("Z高亮显示关键字", "Button1", "Text1", "苹果")
        ' Font.Color 255 is pure red in Excel's colour encoding. A2, without the keyword, stays 0.
        Assert.Equal({255.0, 0.0}, {sh.Range("A1").Font.Color, sh.Range("A2").Font.Color})
    End Sub

    <Fact>
    Public Sub DigitsBecomeSubscript()
        Dim sh = Fill("H2O", "CO2")
        Assert.True(Refuses(Sub() Run("Z文字上下标", "Button1")))
        ' RadioButton2 chooses subscript, and only digits change: in H2O the 2 does, the H does
        ' not.
        Run("Z文字上下标", "Button1", "RadioButton2", "")
        Assert.True(sh.Range("A1").Characters(2, 1).Font.Subscript)
        Assert.False(sh.Range("A1").Characters(1, 1).Font.Subscript)
        Assert.True(sh.Range("A2").Characters(3, 1).Font.Subscript)
    End Sub

    <Fact>
    Public Sub ProperCase()
        Dim sh = Fill("hello world", "ABC")
        Run("Z英文字符大小写转换", "Button1", "RadioButton3", "")
        Assert.Equal({"Hello World", "Abc"}, Texts(sh, "A1", "A2"))
    End Sub

    <Fact>
    Public Sub FormulasAreHiddenAndTheSheetProtectedWithThePassword()
        Dim sh = Fill("=1+1", "x")
        ' An empty password is refused. A2 holds plain text yet is still marked hidden, because
        ' the whole selection is.
        Assert.True(Refuses(Sub() Run("Z隐藏", "Button1")))
        Run("Z隐藏", "Button1", "Text1", "pw")
        Assert.True(sh.Range("A2").FormulaHidden AndAlso sh.ProtectContents)
    End Sub

    <Fact>
    Public Sub StarsAreReplacedLiterally()
        Dim sh = Fill("a*b", "**")
        ' The star is replaced as a literal character, not a wildcard, so "**" becomes "xx".
        Run("N替换星号", "Button1", "Text1", "x")
        Assert.Equal({"axb", "xx"}, Texts(sh, "A1", "A2"))
    End Sub

    <Fact>
    Public Sub FindAndReplace()
        Dim sh = Fill("abc", "cab")
        Assert.True(Refuses(Sub() Run("N查找替换", "Button1", "Text2", "X")))
        Run("N查找替换", "Button1", "Text1", "ab", "Text2", "X")
        Assert.Equal({"Xc", "cX"}, Texts(sh, "A1", "A2"))
    End Sub

    <Fact>
    Public Sub RegexReplaceAndABrokenPatternIsRefused()
        Dim sh = Fill("a1b22", "c333")
        ' An unparsable pattern is refused. "\d+" replaces each run of digits with one #.
        Assert.True(Refuses(Sub() Run("N正则查找替换", "Button1", "Text1", "(")))
        Run("N正则查找替换", "Button1", "Text1", "\d+", "Text2", "#")
        Assert.Equal({"a#b#", "c#"}, Texts(sh, "A1", "A2"))
    End Sub

    <Fact>
    Public Sub CommentsAreAddedToEachCellAndRemoved()
        Dim sh = Fill("a", "b")
        Dim f = Run("N批注", "Button1", "Text1", "备注")
        Assert.Equal({"备注", "备注"}, {sh.Range("A1").Comment.Text(), sh.Range("A2").Comment.Text()})
        ' Button3 removes the comments from the selection.
        f.Controls("Button3").PerformClick()
        Assert.Null(sh.Range("A2").Comment)
    End Sub

    <Fact>
    Public Sub APictureFillsTheActiveCellsCommentAndOtherFilesAreRefused()
        Dim sh = Fill("a", "b")
        Dim png = IO.Path.Combine(IO.Path.GetTempPath(), "i6.png"), txt = IO.Path.Combine(IO.Path.GetTempPath(), "i6.txt")
        Using b As New Drawing.Bitmap(2, 2)
            b.Save(png)
        End Using
        IO.File.WriteAllText(txt, "x")
        Excel.Pickers.Answers.Enqueue(txt)
        ' A non-image file is refused and no comment is made. The picture then goes to the active
        ' cell A1.
        Assert.True(Refuses(Sub() Run("图片批注", "Button1")))
        Assert.Null(sh.Range("A1").Comment)
        Excel.Pickers.Answers.Enqueue(png)
        Run("图片批注", "Button1")
        Assert.Equal(png, sh.Range("A1").Comment.Shape.Picture)
    End Sub

    <Fact>
    Public Sub NumbersStoredAsTextBecomeNumbers()
        Dim sh = Fill("'12", "x")
        Run("G文本转数值", "Button1")
        ' Text that looks like a number becomes the number 12.0, while "x" stays text.
        Assert.Equal({12.0, "x"}, {sh.Range("A1").Value, sh.Range("A2").Value})
    End Sub

    <Fact>
    Public Sub EachCellBecomesTheTextItShows()
        Dim sh = Fill("0.5", "x")
        sh.Range("A1").NumberFormat = "0%"
        Run("G所见值", "Button1")
        ' A1 shows 50% under the 0% format, and that shown text becomes its value.
        Assert.Equal({"50%", "x"}, {sh.Range("A1").Value, sh.Range("A2").Value})
    End Sub

    <Fact>
    Public Sub FormulasBecomeTheResultsTheyShow()
        Dim sh As Excel.Worksheet = host.Excel.ActiveSheet
        sh.Range("F5").Formula = "1234" : sh.Range("F6").Formula = "56"
        sh.Range("F1").Formula = "=syriniaDXR(F5)" : sh.Range("F2").Formula = "=syriniaDXR(F6)"
        sh.Range("F1:F2").Select()
        Run("G函数失效", "Button1")
        ' The formulas are gone and each cell keeps the result it displayed.
        Assert.False(sh.Range("F1").HasFormula Or sh.Range("F2").HasFormula)
        Assert.Equal({"壹仟贰佰叁拾肆元整", "伍拾陆元整"}, {sh.Range("F1").Value, sh.Range("F2").Value})
    End Sub

    <Fact>
    Public Sub ErrorValuesAreCleared()
        Dim sh = Fill("#DIV/0!", "5", "#N/A")
        Run("清除错误值", "Button1")
        Assert.Equal({"", "5", ""}, Texts(sh, "A1", "A2", "A3"))
    End Sub

    <Fact>
    Public Sub VisibleValuesArePastedToThePickedCell()
        Dim sh = Fill("1", "2", "3")
        sh.Rows(2).Hidden = True
        Excel.Pickers.Answers.Enqueue("C1")
        Run("黏贴可见值", "Button1")
        ' Hidden row 2 is skipped and the visible values are pasted next to each other from C1, so
        ' C3 stays empty.
        Assert.Equal({"1", "3", ""}, Texts(sh, "C1", "C2", "C3"))
    End Sub

    <Fact>
    Public Sub QuickEntryWritesTheDoubleClickedEntryAndMovesDown()
        Dim sh = Fill("")
        ' With no entry typed, the button is refused. A typed entry fills ListBox1.
        Assert.True(Refuses(Sub() Run("快速录入", "Button1")))
        Dim f = Run("快速录入", "Button1", "Text1", "张三")
        f.Controls("ListBox1").SelectedIndex = 0
        ' OnDoubleClick is protected on Control, so it is invoked through reflection. It writes
        ' the entry into the active cell and moves one row down.
        GetType(Windows.Forms.Control).GetMethod("OnDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f.Controls("ListBox1"), {EventArgs.Empty})
        Assert.Equal("张三", sh.Range("A1").Text)
        Assert.Equal(2, host.Excel.ActiveCell.Row)
    End Sub

    <Fact>
    Public Sub ZoomIsSetAndOutOfRangeIsRefused()
        Fill("a", "b")
        ' A zoom of 5 is refused and 150 is applied to the active window.
        Assert.True(Refuses(Sub() Run("T比例缩放", "Button1", "Text1", "5")))
        Run("T比例缩放", "Button1", "Text1", "150")
        Assert.Equal(150.0, host.Excel.ActiveWindow.Zoom)
    End Sub

    <Fact>
    Public Sub RowHeightOfTheSelectedRows()
        Dim sh = Fill("a", "b")
        Assert.True(Refuses(Sub() Run("T单元格行高", "Button1", "Text1", "abc")))
        Run("T单元格行高", "Button1", "Text1", "30")
        ' Only the selected rows 1 and 2 take the height; row 3 keeps 13.5. Text that is not a
        ' number is refused.
        Assert.Equal({30.0, 30.0, 13.5}, {sh.Rows(1).RowHeight, sh.Rows(2).RowHeight, sh.Rows(3).RowHeight})
    End Sub

    <Fact>
    Public Sub EverySelectedCellGetsTheValue()
        Dim sh = Fill("a", "b")
        ' "7" is stored as the number 7.0 in every selected cell.
        Run("T填满单元格", "Button1", "Text1", "7")
        Assert.Equal({7.0, 7.0}, {sh.Range("A1").Value, sh.Range("A2").Value})
    End Sub

    <Fact>
    Public Sub TheChosenColourFillsTheSelectionAndItsRgbIsShown()
        Dim sh = Fill("a", "b")
        Dim f = Run("TSC", "")
        Dim t As New Windows.Forms.Timer With {.Interval = 100}
        ' While the click below waits in a modal dialog, the timer presses the dialog's OK button.
        ' The colour it returns here is black.
        AddHandler t.Tick, Sub() Windows.Forms.Application.OpenForms.Cast(Of Windows.Forms.Form)().FirstOrDefault(Function(x) x.Modal)?.Controls.OfType(Of Windows.Forms.Button)().First(Function(b) b.Text = "OK").PerformClick()
        t.Start()
        f.Controls("Button1").PerformClick()
        t.Dispose()
        Assert.Equal(0.0, sh.Range("A2").Interior.Color)
        ' The fill is 0 and the label shows the same colour as RGB components.
        Assert.Equal("RGB：0,0,0", f.Controls("Label1").Text)
    End Sub

    <Fact>
    Public Sub A4WithTheSelectionAsPrintAreaOnOnePage()
        Dim sh = Fill("a", "b")
        ' Paper size starts at 8 (A3), so reaching 9 (A4) shows the tool changed it. Zoom must be
        ' False for the one-page fit to apply.
        sh.PageSetup.PaperSize = 8
        Run("TA4图", "Button1")
        Assert.Equal({9, "$A$1:$A$2", False, 1, 1}, {sh.PageSetup.PaperSize, sh.PageSetup.PrintArea, sh.PageSetup.Zoom, sh.PageSetup.FitToPagesWide, sh.PageSetup.FitToPagesTall})
    End Sub

    <Fact>
    Public Sub RepeatedValuesAreRefusedByValidationThatCanBeCleared()
        Dim sh = Fill("a", "b")
        Run("禁止输入重复值", "Button1")
        ' The rule counts the cell's value within the selection's absolute range, so a second
        ' equal value fails it.
        Assert.Equal("=COUNTIF($A$1:$A$2,A1)=1", sh.Range("A2").Validation.Formula1)
        Run("清楚数据有效性", "Button1")
        ' Once validation is cleared, reading its Type throws.
        Assert.ThrowsAny(Of Exception)(Function() sh.Range("A2").Validation.Type)
    End Sub

    <Fact>
    Public Sub SheetProtectionIsLiftedOnlyByItsPassword()
        Dim sh = Fill("a", "b")
        Assert.True(Refuses(Sub() Run("保护工作表", "Button1")))
        Run("保护工作表", "Button1", "Text1", "pw")
        ' A wrong password is refused and the sheet stays protected. Only "pw" lifts the
        ' protection.
        Assert.True(Refuses(Sub() Run("解除工作表保护", "Button1", "Text1", "bad")))
        Assert.True(sh.ProtectContents)
        Run("解除工作表保护", "Button1", "Text1", "pw")
        Assert.False(sh.ProtectContents)
    End Sub

    <Fact>
    Public Sub WorkbookProtectionIsLiftedOnlyByItsPassword()
        Dim wb = host.Excel.ActiveWorkbook
        Assert.True(Refuses(Sub() Run("保护工作簿", "Button1")))
        Run("保护工作簿", "Button1", "Text1", "pw")
        Assert.True(Refuses(Sub() Run("解除工作簿保护", "Button1", "Text1", "bad")))
        Assert.True(wb.ProtectStructure)
        Run("解除工作簿保护", "Button1", "Text1", "pw")
        Assert.False(wb.ProtectStructure)
    End Sub

    <Fact>
    Public Sub OnlyTheSelectionIsLocked()
        Dim sh = Fill("a", "b")
        Run("保护单元格区域", "Button1", "Text1", "pw")
        ' A2, inside the selection, is locked. A3, outside it, is unlocked, and the sheet is
        ' protected.
        Assert.Equal({True, False, True}, {sh.Range("A2").Locked, sh.Range("A3").Locked, sh.ProtectContents})
    End Sub

    <Fact>
    Public Sub HiddenRowsAndColumnsAreShown()
        Dim sh = Fill("a", "b")
        sh.Rows(2).Hidden = True
        sh.Columns("C").Hidden = True
        Run("取消隐藏单元格", "Button1")
        Assert.False(sh.Rows(2).Hidden Or sh.Columns(3).Hidden)
    End Sub

    <Fact>
    Public Sub HiddenSheetsAreShown()
        Dim wb = host.Excel.ActiveWorkbook
        ' Visible 0 hides the new sheet, and -1 means visible.
        wb.Worksheets.Add().Visible = 0
        Run("取消隐藏表", "Button1")
        Assert.Equal({-1, -1}, {wb.Worksheets(1).Visible, wb.Worksheets(2).Visible})
    End Sub

    <Fact>
    Public Sub VisibleFormulasBecomeValuesAndFractionsShow()
        Dim sh = Fill("2.75", "=A1*3", "=A1*2")
        sh.Rows(2).Hidden = True
        host.Click("分数显示")
        ' 分数显示 formats the selection as fractions: 2.75 shows as 2 3/4.
        Assert.Equal("2 3/4", sh.Range("A1").Text)
        host.Click("公式转为数值")
        Assert.Equal({"2 3/4", "8 1/4", "5 1/2"}, Texts(sh, "A1", "A2", "A3"))
        ' 公式转为数值 converts visible cells only, so hidden A2 keeps its formula. A3 becomes the value
        ' 5.5, shown as 5 1/2.
        Assert.Equal({False, True, False}, {sh.Range("A1").HasFormula, sh.Range("A2").HasFormula, sh.Range("A3").HasFormula})
    End Sub
End Class
