''' <summary>
''' Drives the Word add-in's buttons and windows. OnSelected types text, selects it and clicks a
''' button while Answering records any messages. Files creates a fresh temp folder and returns the
''' paths in the backslash form the queued picker answers use, and Names reads the folder back in
''' ordinal order. The amount tests check the capitals written after a number and their refresh. The
''' renaming tests check the new file names, the reported count, the limit of the unregistered copy
''' and the refusal of bad input.
''' </summary>
Public Class WordSelectionTests
    ''' <summary>Types the text, selects it and clicks the button; gives what the modal windows said.</summary>
    Private Shared Function OnSelected(host As HostSession, text As String, label As String) As String
        host.Word.Selection.TypeText(text)
        ' The insertion point sits after the typed text, so moving Start to 0 selects everything
        ' typed.
        host.Word.Selection.Start = 0
        Return Answering(Sub() host.Click(label))
    End Function
    ''' <summary>New files in a fresh folder, as the picker answers them (Windows-style).</summary>
    Private Shared Function Files(folder As String, ParamArray names() As String) As String()
        Dim d = IO.Path.Combine(IO.Path.GetTempPath(), "w9", folder)
        ' Deleting the folder first keeps files from an earlier run out of Names.
        If IO.Directory.Exists(d) Then IO.Directory.Delete(d, True)
        IO.Directory.CreateDirectory(d)
        For Each n In names
            IO.File.WriteAllText(IO.Path.Combine(d, n), n)
        Next
        ' Paths are joined with "/" and then every separator is turned into "\".
        Return names.Select(Function(n) (d & "/" & n).Replace("/", "\")).ToArray()
    End Function
    Private Shared Function Names(folder As String) As String()
        ' Ordinal order does not depend on culture: digits come before Latin letters, which come
        ' before CJK characters, so "6.t" sorts ahead of "x1.t".
        Return IO.Directory.GetFiles(IO.Path.Combine(IO.Path.GetTempPath(), "w9", folder)).Select(Function(x) IO.Path.GetFileName(x)).OrderBy(Function(x) x, StringComparer.Ordinal).ToArray()
    End Function

    <Theory>
    <InlineData("10500.5", "（壹万零伍佰元伍角）")>
    <InlineData("12.05", "（壹拾贰元零伍分）")>
    <InlineData("10500", "（壹万零伍佰元整）")>
    <InlineData("10000.5", "（壹万元伍角）")>
    <InlineData("100001000", "（壹亿零壹仟元整）")>
    <InlineData("12.999 ", "（壹拾叁元整）")>
    Public Sub 数字大写WritesTheAmountInCapitalsAfterTheNumber(number As String, capitals As String)
        Dim host = WordSession()
        OnSelected(host, number, "数字大写")
        Assert.Equal(number & capitals, host.Word.ActiveDocument.Content.Text)
    End Sub

    <Fact>
    Public Sub 数字大写OnOneCharacterAsksForANumberAfter更新值SaidDone()
        Dim host = WordSession()
        ' After 更新值 on the single character 5, 数字大写 must refuse and leave the text unchanged.
        Assert.Equal("更新完成！;", OnSelected(host, "5", "更新值"))
        Assert.Equal("请先选中数字！;", Answering(Sub() host.Click("数字大写")))
        Assert.Equal("5", host.Word.ActiveDocument.Content.Text)
    End Sub

    <Fact>
    Public Sub 更新值RecomputesTheFields()
        Dim host = WordSession()
        OnSelected(host, "12.5", "数字大写")
        Dim d = host.Word.ActiveDocument
        ' Two characters inside the capitals are overwritten with XX; 更新值 must restore them.
        d.Range(6, 8).Text = "XX"
        Answering(Sub() host.Click("更新值"))
        Assert.Equal("12.5（壹拾贰元伍角）", d.Content.Text)
    End Sub

    <Fact>
    Public Sub 勾And叉AreEnclosedMarksAnd黏贴值PastesText()
        Dim host = WordSession()
        Dim d = host.Word.ActiveDocument, sel = host.Word.Selection
        For Each b In {"勾", "叉"}
            host.Click(b)
            ' Collapsing the selection to the document end makes the second mark follow the first.
            sel.Start = d.Content.End : sel.End = sel.Start
        Next
        ' 黏贴值 reads its text from the clipboard.
        System.Windows.Forms.Clipboard.SetText("值")
        host.Click("黏贴值")
        Assert.Equal("√×值", d.Content.Text)
        Assert.Equal({"EQ \o\ac(□,√)", "EQ \o\ac(□,×)"}, d.Fields.Cast(Of Word.Field).Select(Function(x) x.CodeText))
    End Sub

    <Fact>
    Public Sub 前后缀RenamesTheChosenFilesAndSaysHowMany()
        WordSession().Click("前后缀")
        Dim f = Shown("前后缀")
        ' Text5 counts characters from the start of the base name, and Text6 is inserted there. So
        ' bcd with 2 becomes bc-d, while the shorter a gets the separator at its end.
        C(f, "Text3").Text = "前" : C(f, "Text4").Text = "后" : C(f, "Text5").Text = "2" : C(f, "Text6").Text = "-"
        Excel.Pickers.Answers.Enqueue(Files("qhz", "bcd.doc", "a.txt", "efg.txt", "hi"))
        PressButton(f, "Button2")
        Assert.Equal({"前a-后.txt", "前bc-d后.doc", "前ef-g后.txt", "前hi-后"}, Names("qhz"))
        ' The count is shown in Label1 of the window named ATS.
        Assert.Equal("完成！共处理了 4 个文件。", C(Shown("ATS"), "Label1").Text)
    End Sub

    <Fact>
    Public Sub 前后缀RenamesFiveFilesInAnUnregisteredCopy()
        WordSession().Click("前后缀")
        Dim f = Shown("前后缀")
        C(f, "Text3").Text = "x"
        Excel.Pickers.Answers.Enqueue(Files("trial", "1", "2", "3", "4", "5", "6").Select(Function(n) n & ".t").ToArray())
        ' The created files are renamed to match the queued .t paths before the button is pressed.
        IO.Directory.GetFiles(IO.Path.Combine(IO.Path.GetTempPath(), "w9", "trial")).ToList().ForEach(Sub(n) IO.File.Move(n, n & ".t"))
        PressButton(f, "Button2")
        ' Only five of the six files are renamed; 6.t is left unchanged and the 警告 window is
        ' shown.
        Assert.Equal({"6.t", "x1.t", "x2.t", "x3.t", "x4.t", "x5.t"}, Names("trial"))
        Assert.Equal("未注册版本只能批量重命名10个文本！", C(Shown("警告"), "Label1").Text)
    End Sub

    <Fact>
    Public Sub 前后缀RefusesForbiddenCharactersAndNonNumbers()
        WordSession().Click("前后缀")
        Dim f = Shown("前后缀")
        ' lost calls the form's non-public handler named after the box through reflection, as if
        ' focus had left that box.
        Dim lost = Sub(box As String) f.GetType().GetMethod(box & "_LostFocus", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {f, EventArgs.Empty})
        C(f, "Text3").Text = "a:b"
        Assert.Equal("文件名不能包含下列任何字符：\ : / ? * < >;", Answering(Sub() lost("Text3")))
        C(f, "Text5").Text = "二"
        Assert.Equal("请输入数字！;", Answering(Sub() lost("Text5")))
        ' After each refusal Text3 must be empty, and Text5 empty or only zeros.
        Assert.Equal("", C(f, "Text3").Text & C(f, "Text5").Text.Replace("0", ""))
    End Sub

    <Fact>
    Public Sub 前后缀AsksAgainWithFewerThanTwoFiles()
        WordSession().Click("前后缀")
        Dim f = Shown("前后缀")
        C(f, "Text3").Text = "y"
        Dim two = Files("again", "a.txt", "b.txt")
        Excel.Pickers.Answers.Enqueue(two(0))
        Excel.Pickers.Answers.Enqueue(two)
        ' The first pick has one file. Pressing Button1 in the question box picks again, and the
        ' second pick gets both files.
        Assert.Equal("选择的文件少于两个，是否重新选择？;", Answering(Sub() PressButton(f, "Button2"), "Button1"))
        Assert.Equal({"ya.txt", "yb.txt"}, Names("again"))
    End Sub

    <Fact>
    Public Sub 替换ReplacesATextInTheNamesAndRefusesAnEmptyOne()
        WordSession().Click("替换")
        Dim f = Shown("替换")
        ' AlraTia in a caption is mapped to 提示 so either caption passes; with Text1 empty exactly
        ' one message is expected.
        Assert.Equal("提示;", Answering(Sub() PressButton(f, "Button1")).Replace("AlraTia", "提示"))
        C(f, "Text1").Text = "旧" : C(f, "Text2").Text = "新"
        Excel.Pickers.Answers.Enqueue(Files("thx", "旧1.txt", "旧旧.doc", "别.txt"))
        PressButton(f, "Button1")
        ' Every occurrence is replaced, so 旧旧 becomes 新新. 别.txt has no match and is not counted.
        Assert.Equal({"新1.txt", "新新.doc", "别.txt"}.OrderBy(Function(x) x, StringComparer.Ordinal), Names("thx"))
        Assert.Equal("完成！共处理了 2 个文件。", C(Shown("ATS"), "Label1").Text)
    End Sub

    <Fact>
    Public Sub 序号NumbersTheNamesAndRefusesForbiddenCharacters()
        WordSession().Click("序号")
        Dim f = Shown("序号")
        C(f, "Text2").Text = "*"
        ' The * in Text2 is refused before any picker is asked.
        Assert.Equal("文件名不能包含下列任何字符：\ : / ? * < >;", Answering(Sub() PressButton(f, "Button1")))
        C(f, "Text1").Text = "9" : C(f, "Text2").Text = "_"
        Excel.Pickers.Answers.Enqueue(Files("xh", "a.txt", "b.txt"))
        PressButton(f, "Button1")
        ' Numbering starts at 9 in picked order, so a gets 9 and b gets 10; the ordinal sort puts
        ' 10_b first.
        Assert.Equal({"10_b.txt", "9_a.txt"}, Names("xh"))
    End Sub

    <Fact>
    Public Sub 序号RenamesFiveFilesInAnUnregisteredCopy()
        WordSession().Click("序号")
        Dim f = Shown("序号")
        C(f, "Text1").Text = "1" : C(f, "Text2").Text = "-"
        Excel.Pickers.Answers.Enqueue(Files("trial3", "a.t", "b.t", "c.t", "d.t", "e.t", "f.t"))
        PressButton(f, "Button1")
        Assert.Equal({"1-a.t", "2-b.t", "3-c.t", "4-d.t", "5-e.t", "f.t"}, Names("trial3"))
        Assert.Equal("未注册版本只能批量重命名10个文本！", C(Shown("警告"), "Label1").Text)
    End Sub

    <Fact>
    Public Sub 文本NamesTheFilesOnePerLine()
        WordSession().Click("文本")
        Dim f = Shown("文本")
        C(f, "Text1").Text = "甲" & vbCrLf & "乙"
        Excel.Pickers.Answers.Enqueue(Files("wb", "a.txt", "b.doc", "c.txt"))
        PressButton(f, "Button1")
        ' The lines of Text1 replace the base names in picked order and keep the extensions; c.txt
        ' has no line left and keeps its name.
        Assert.Equal({"c.txt", "乙.doc", "甲.txt"}, Names("wb"))
    End Sub

    <Fact>
    Public Sub 关于软件AndHelpSayWhatTheAddInDoes()
        Dim host = WordSession()
        host.Click("关于软件")
        Assert.Contains("Word", C(Shown("关于软件"), "Label1").Text)
        host.Click("帮助")
        Assert.Contains("文档清理组：删除链接", C(Shown("Help"), "TextBox1").Text)
    End Sub
End Class
