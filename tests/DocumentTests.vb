''' <summary>Works AlraTia's windows as a user does: a ribbon button opens one, its fields are
''' filled, a button pressed; a message box it shows is closed and its text kept.</summary>
Public Module Ui
    ''' <summary>The window the button opened, its fields (name, text; "√" ticks) filled.</summary>
    Function Open(h As HostSession, label As String, ParamArray fields() As String) As Form
        ' With every window closed first, OpenForms(0) after the click can only be the window this
        ' label opened.
        For Each old In Application.OpenForms.Cast(Of Form).ToList()
            old.Close()
        Next
        h.Click(label)
        Dim f = Application.OpenForms(0)
        ' Fields come as name/value pairs. An odd count would read past the end at fields(i + 1).
        For i = 0 To fields.Length - 1 Step 2
            Dim c = f.Controls(fields(i))
            ' Checked is set late-bound, so "√" works on any control that has that property, as
            ' CheckBox and RadioButton both do.
            If fields(i + 1) = "√" Then CallByName(c, "Checked", CallType.Let, True) Else c.Text = fields(i + 1)
        Next
        Return f
    End Function

    ''' <summary>Presses 确定 (or another button), answering what shows up modally; returns the message shown.
    ''' Picker answers it leaves (a refusal comes first) are dropped.</summary>
    Function Press(f As Form, Optional button As String = "Button2") As String
        Dim said = ""
        ' The click blocks until the window is done, so this timer polls every 100 ms. It finds a
        ' message box by its type name, reads the private msgbox_text field through reflection,
        ' and closes the box so the click can return. If several boxes appear, said keeps the last
        ' one.
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               Dim m = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(x) x.GetType().Name = "MessageBoxForm")
                               If m Is Nothing Then Return
                               said = CStr(m.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(m))
                               m.Close()
                           End Sub
        t.Start()
        CType(f.Controls(button), Button).PerformClick()
        t.Dispose()
        ' Answers the window never took are dropped, so they cannot feed a picker in a later test.
        Excel.Pickers.Answers.Clear()
        Return said
    End Function

    ''' <summary>A Word session whose active document holds the text, the selection from s to e.</summary>
    Function Doc(text As String, Optional s As Integer = 0, Optional e As Integer = 0) As HostSession
        Dim h = WordSession()
        h.Word.ActiveDocument.Content.Text = text
        ' Start and End are character offsets, and the defaults of 0 and 0 give an empty selection
        ' at the start.
        h.Word.Selection.Start = s
        h.Word.Selection.End = e
        Return h
    End Function

    Function Text(h As HostSession) As String
        Return h.Word.ActiveDocument.Content.Text
    End Function

    ''' <summary>Document files d0.doc, d1.doc, ... (@ in a text is their folder, which holds a
    ''' picture p.png) as Windows-style paths, the folder last.</summary>
    Function Files(ParamArray texts() As String) As String()
        ' Each call gets its own GUID-named folder, so tests never share files.
        Dim dir = IO.Path.Combine(IO.Path.GetTempPath(), "alratia", Guid.NewGuid().ToString("N")), r As New List(Of String)
        IO.Directory.CreateDirectory(dir)
        ' The 40×20 bitmap is the picture that "@/p.png" in a text points at.
        Using b As New System.Drawing.Bitmap(40, 20)
            b.Save(dir & "/p.png", System.Drawing.Imaging.ImageFormat.Png)
        End Using
        For i = 0 To texts.Length - 1
            ' "@" is replaced with the local folder path before the text is written.
            IO.File.WriteAllText(dir & "/d" & i & ".doc", texts(i).Replace("@", dir))
            r.Add(Microsoft.Office.HostPath.ToHost(dir & "/d" & i & ".doc"))
        Next
        ' The folder is added last, so for n texts it is at index n.
        r.Add(Microsoft.Office.HostPath.ToHost(dir))
        Return r.ToArray()
    End Function
End Module

Public Class DocumentTests
    Private Shared Function Local(p As String) As String
        Return Microsoft.Office.HostPath.ToLocal(p)
    End Function

    <Fact>
    Public Sub 文档排版SetsTheWholeDocumentAndRefusesAnEmptyFont()
        Dim h = Doc("一" & vbCr & "二" & vbCr)
        ' Each refusal is checked with one bad field while the others keep the window's values.
        Assert.Equal("请输入字体！", Press(Open(h, "文档排版", "Text1", "")))
        Assert.Equal("请输入数字！", Press(Open(h, "文档排版", "Text2", "大")))
        Press(Open(h, "文档排版", "Text1", "黑体", "Text2", "14"))
        Dim c = h.Word.ActiveDocument.Content
        ' Each value is turned into a string so numbers and names compare alike. Line spacing 20
        ' and a first-line indent of 2 come from the window without being typed.
        Assert.Equal({"黑体", "14", "20", "2"}, {c.Font.Name, c.Font.Size, c.ParagraphFormat.LineSpacing, c.ParagraphFormat.CharacterUnitFirstLineIndent}.Select(Function(x) CStr(x)).ToArray())
    End Sub

    <Fact>
    Public Sub 中英标点ConvertsBothWaysAndKeepsDecimalPoints()
        Dim h = Doc("Hi, ok? 3.14." & vbCr)
        Assert.Equal("请选择转换方向！", Press(Open(h, "中英标点")))
        Press(Open(h, "中英标点", "RadioButton1", "√"))
        ' The comma, the question mark and the closing period become full-width, but the point
        ' inside 3.14 stays.
        Assert.Equal("Hi， ok？ 3.14。" & vbCr, Text(h))
        Press(Open(h, "中英标点", "RadioButton2", "√"))
        Assert.Equal("Hi, ok? 3.14." & vbCr, Text(h))
    End Sub

    <Fact>
    Public Sub 清除字符RemovesTypedCharactersSpacesAndEmptyParagraphs()
        ' The text holds an ASCII space, "#", two empty paragraphs and a full-width space. With
        ' "#" typed and both boxes ticked, all of them go.
        Dim h = Doc("a b#c" & vbCr & vbCr & vbCr & "d　e" & vbCr)
        Assert.Equal("请输入要删除的字符或勾选一项！", Press(Open(h, "清除字符")))
        Press(Open(h, "清除字符", "Text1", "#", "CheckBox1", "√", "CheckBox2", "√"))
        Assert.Equal("abc" & vbCr & "de" & vbCr, Text(h))
    End Sub

    <Fact>
    Public Sub 千分符SeparatesWholeNumbersOfTheSelectionOnly()
        ' The selection (offsets 2 to 22) covers "1234567.8912 and 12,". So 1234567 becomes
        ' 1,234,567, the decimals stay ungrouped, 12 needs no separator, and 5000 outside the
        ' selection is left alone.
        Dim h = Doc("x 1234567.8912 and 12, 5000", 2, 22)
        Press(Open(h, "千分符"))
        Assert.Equal("x 1,234,567.8912 and 12, 5000", Text(h))
        Assert.Equal("请先选中数字！", Press(Open(Doc("x", 0, 1), "千分符")))
    End Sub

    <Fact>
    Public Sub 拼音标注PutsAGuideOverEachChineseCharacter()
        ' Offsets 0 to 2 select only "ab", so the first press is refused; End = 4 then takes in
        ' 中文.
        Dim h = Doc("ab中文", 0, 2)
        Assert.Equal("请先选中汉字！", Press(Open(h, "拼音标注")))
        h.Word.Selection.End = 4
        Press(Open(h, "拼音标注"))
        ' Each character gets its own EQ field, and the document text stays "ab中文".
        Assert.Equal({"EQ \* jc2 \o\ad(\s\up 0(zhong),中)", "EQ \* jc2 \o\ad(\s\up 0(wen),文)"}, h.Word.ActiveDocument.Fields.Cast(Of Word.Field).Select(Function(f) f.CodeText).ToArray())
        Assert.Equal("ab中文", Text(h))
    End Sub

    <Fact>
    Public Sub 求和And乘积TypeTheResultAfterTheSelection()
        ' The numbers are found among commas and words: 1 + 2.5 + 3 = 6.5, written after the
        ' selection as "=6.5".
        Dim h = Doc("1, 2.5 and 3", 0, 12)
        Press(Open(h, "求和"))
        Assert.Equal("1, 2.5 and 3=6.5", Text(h))
        h = Doc("2 3 4", 0, 5)
        ' The product is 2 × 3 × 4 = 24.
        Press(Open(h, "乘积"))
        Assert.Equal("2 3 4=24", Text(h))
        ' After the selection is collapsed, no number is selected, so 乘积 is refused.
        h.Word.Selection.End = h.Word.Selection.Start
        Assert.Equal("请先选中数字！", Press(Open(h, "乘积")))
    End Sub

    <Fact>
    Public Sub 插入表格PutsRowsOfCellsAtTheSelection()
        ' The empty selection at offset 1 splits "ab". Rows 2 and 3 give two rows of three Chr(7)
        ' marks between "a" and "b", making one table.
        Dim h = Doc("ab" & vbCr, 1, 1)
        Assert.Equal("请输入数字！", Press(Open(h, "插入表格", "Text1", "两")))
        Press(Open(h, "插入表格", "Text1", "2", "Text2", "3"))
        Assert.Equal("a" & vbCr & Chr(7) & Chr(7) & Chr(7) & vbCr & Chr(7) & Chr(7) & Chr(7) & vbCr & "b" & vbCr, Text(h))
        Assert.Equal(1, h.Word.ActiveDocument.Tables.Count)
    End Sub

    <Fact>
    Public Sub 插入页码And双栏页码WriteThePageNumberFieldsInTheFooter()
        Dim h = Doc("a")
        ' This is a lambda, so each call reads the footer as it is at that moment.
        Dim footer = Function() h.Word.ActiveDocument.Sections(1).Footers(1).Range.Text
        Assert.Equal("请选择页码格式！", Press(Open(h, "插入页码", "ComboBox1", "页")))
        Press(Open(h, "插入页码", "ComboBox1", "- 1 -"))
        Assert.Equal("- {PAGE} -", footer())
        Assert.Equal("请输入数字！", Press(Open(h, "双栏页码", "Text1", "一")))
        Press(Open(h, "双栏页码", "Text1", "3"))
        ' Each column gets a formula field built from PAGE.
        Assert.Equal("第{= 2*PAGE+1}页        第{= 2*PAGE+2}页", footer())
    End Sub

    <Fact>
    Public Sub 删除指定页DeletesAPageWithItsBreak()
        ' The form feeds make three pages. Deleting page 2 removes "p2" together with its break.
        Dim h = Doc("p1" & Chr(12) & "p2" & Chr(12) & "p3" & vbCr)
        Press(Open(h, "删除某页", "Text1", "2"))
        Assert.Equal("p1" & Chr(12) & "p3" & vbCr, Text(h))
        ' Page 2 is now "p3", and removing it also takes the break before it and the final mark,
        ' leaving "p1".
        Press(Open(h, "删除某页", "Text1", "2"))
        Assert.Equal("p1", Text(h))
        ' One page is left, so 2 is out of range, and the message names the range 1 to 1.
        Assert.Equal("请输入1到1之间的页码！", Press(Open(h, "删除某页", "Text1", "2")))
    End Sub

    <Fact>
    Public Sub 删除链接KeepsTheTextOfTheLinks()
        Dim h = WordSession(), f = Files("看{链接:http://a.cn|A站}和{链接:http://b.cn|B}" & vbCrLf)
        h.Word.Documents.Open(f(0))
        Assert.Equal(2, h.Word.ActiveDocument.Hyperlinks.Count)
        Press(Open(h, "删除链接"))
        Assert.Equal({"看A站和B" & vbCr, "0"}, {Text(h), CStr(h.Word.ActiveDocument.Hyperlinks.Count)})
        Assert.Equal("文档中没有链接！", Press(Open(h, "删除链接")))
    End Sub

    <Fact>
    Public Sub 删除图片And图片调整()
        ' The first picture is shown at the bitmap's 40×20 size; the second is given 10×10.
        Dim h = WordSession(), f = Files("a{图片:@/p.png}b{图片:@/p.png|10|10}" & vbCrLf)
        h.Word.Documents.Open(f(0))
        Assert.Equal("请输入数字！", Press(Open(h, "图片调整", "Text1", "宽")))
        Press(Open(h, "图片调整", "Text1", "80"))
        ' A width of 80 keeps the first picture's 2:1 ratio (80×40), while the square one becomes
        ' 80×80.
        Assert.Equal({80.0F, 40, 80, 80}, h.Word.ActiveDocument.InlineShapes.SelectMany(Function(s) {s.Width, s.Height}).ToArray())
        Press(Open(h, "删除图片"))
        Assert.Equal("ab" & vbCr, Text(h))
        Assert.Equal("文档中没有图片！", Press(Open(h, "删除图片")))
    End Sub

    <Fact>
    Public Sub 导出图片SavesEachPictureAtItsSize()
        Dim h = WordSession(), f = Files("a{图片:@/p.png|60|30}" & vbCrLf)
        h.Word.Documents.Open(f(0))
        ' With no folder chosen, the window refuses; the second run picks the files' folder.
        Excel.Pickers.Answers.Enqueue(Nothing)
        Assert.Equal("请选择文件夹！", Press(Open(h, "导出图片")))
        Excel.Pickers.Answers.Enqueue(f(1))
        Press(Open(h, "导出图片"))
        Using img = System.Drawing.Image.FromFile(Local(f(1)) & "/图片1.png")
            ' The file takes the picture's shown size of 60×30, not the bitmap's 40×20.
            Assert.Equal({60, 30}, {img.Width, img.Height})
        End Using
    End Sub

    <Fact>
    Public Sub T文档图片AndT表格图片SaveEachPageAndEachTable()
        ' Files() with no texts returns only a folder. The form feed makes two pages, and the
        ' Chr(7) cells make one table.
        Dim h = Doc("一" & Chr(12) & "x" & Chr(7) & "y" & Chr(7) & vbCr & "z" & vbCr), dir = Files()(0)
        Excel.Pickers.Answers.Enqueue(dir)
        Press(Open(h, "文档图片"))
        Excel.Pickers.Answers.Enqueue(dir)
        Press(Open(h, "表格图片"))
        ' The names are sorted, so the order the directory lists them in does not matter.
        Assert.Equal({"第1页.png", "第2页.png", "表格1.png"}, IO.Directory.GetFiles(Local(dir), "*页.png").Concat(IO.Directory.GetFiles(Local(dir), "表*")).Select(AddressOf IO.Path.GetFileName).OrderBy(Function(x) x).ToArray())
        h = Doc("z")
        Assert.Equal("文档中没有表格！", Press(Open(h, "表格图片")))
    End Sub

    <Fact>
    Public Sub 查找替换And查找替换XChangeTheChosenFiles()
        Dim h = WordSession(), f = Files("猫和狗 12" & vbCrLf, "狗 3" & vbCrLf)
        ' With nothing typed, the window refuses before any picker opens, so no answer is queued
        ' here.
        Assert.Equal("请输入查找内容！", Press(Open(h, "查找替换")))
        Excel.Pickers.Answers.Enqueue(f.Take(2).ToArray())
        Press(Open(h, "查找替换", "Text1", "狗", "Text2", "猫"))
        Assert.Equal("正则表达式有误！", Press(Open(h, "查找替换X", "Text1", "(")))
        Excel.Pickers.Answers.Enqueue(f.Take(2).ToArray())
        ' "(\d)+" matches each run of digits, and $1 is its last captured digit, so 12 becomes <2>
        ' and 3 becomes <3>.
        Press(Open(h, "查找替换X", "Text1", "(\d)+", "Text2", "<$1>"))
        ' Trim drops the trailing line break written by Files.
        Assert.Equal({"猫和猫 <2>", "猫 <3>"}, f.Take(2).Select(Function(p) IO.File.ReadAllText(Local(p)).Trim()).ToArray())
    End Sub

    <Fact>
    Public Sub 查找ListsTheChosenFilesThatHoldTheText()
        Dim h = WordSession(), f = Files("红花" & vbCrLf, "绿叶" & vbCrLf, "花红" & vbCrLf)
        Excel.Pickers.Answers.Enqueue(Nothing)
        Assert.Equal("请选择文档！", Press(Open(h, "查找", "Text1", "红")))
        Excel.Pickers.Answers.Enqueue(f.Take(3).ToArray())
        Dim w = Open(h, "查找", "Text1", "红")
        Press(w)
        ' Only the first and third files hold 红, and the list shows their host paths.
        Assert.Equal({f(0), f(2)}, CType(w.Controls("ListBox1"), ListBox).Items.Cast(Of String).ToArray())
    End Sub
End Class
