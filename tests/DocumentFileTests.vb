''' <summary>
''' Exercises the windows that act on chosen document files. Each test builds temporary files with
''' Files, opens a window from a ribbon label with Open, queues the paths the file picker should
''' return, and presses the window's 确定 button. It then checks the message box text, the lines added
''' to a print log, or the files read back. Printed points the print log at a new empty temp file
''' through an environment variable before the run, so the lines it returns come only from that run.
''' Read turns a host path back into a local one and CRLF into CR, so file text can be compared with
''' Word's paragraph marks.
''' </summary>
Public Class DocumentFileTests
    Private Shared Function Read(p As String) As String
        ' Paths from Files are in host form, so they must go through ToLocal before the file is
        ' opened; expected strings end paragraphs with vbCr alone.
        Return IO.File.ReadAllText(Microsoft.Office.HostPath.ToLocal(p)).Replace(vbCrLf, vbCr)
    End Function

    ''' <summary>Presses 确定 with these files chosen (Nothing: none); returns the message shown.</summary>
    Private Shared Function Run(w As Form, chosen As String()) As String
        ' The answer is queued before the click, so the picker that the window opens during Press
        ' takes it; Nothing makes the picker return no files.
        Excel.Pickers.Answers.Enqueue(chosen)
        Return Press(w)
    End Function

    ''' <summary>The print log lines that printing the files with the window adds.</summary>
    Private Shared Function Printed(w As Form, f As String()) As String()
        ' GetTempFileName creates a new zero-byte file, so the log starts empty on every call.
        Dim log = IO.Path.GetTempFileName()
        Environment.SetEnvironmentVariable("OFFICEHOST_PRINT_LOG", log)
        Run(w, f)
        Return IO.File.ReadAllLines(log)
    End Function

    <Fact>
    Public Sub 双面打印ChoosesTheWindowThroughFrmEAndPrintsOnBothSides()
        ' Files returns the documents followed by their folder, and Take(2) drops the folder. The
        ' form feed gives the first file two pages, so its expected range is "1-2" while the
        ' second file's is "1-1".
        Dim chosen = Files("a" & Chr(12) & "b" & vbCrLf, "c" & vbCrLf).Take(2).ToArray()
        For Each b In {"Button1", "Button2"}
            ' The Click below does not return while FrmE is open, so this timer presses the button
            ' for the current round. The null-conditional calls make ticks that come before FrmE
            ' appears do nothing.
            Dim t As New Timer With {.Interval = 100}
            AddHandler t.Tick, Sub() CType(Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) TypeOf f Is AlraTia.FrmE)?.Controls(b), Button)?.PerformClick()
            t.Start()
            WordSession().Click("双面打印")
            t.Dispose()
            Assert.Equal(If(b = "Button1", "批量打印", "批量打印双面打印"), Application.OpenForms.Cast(Of Form).Last().Name)
        Next
        ' Each log line is path, tab, page range, tab, a last field. That field is 2 here and 1 in
        ' the one-sided tests below.
        Assert.Equal({chosen(0) & vbTab & "1-2" & vbTab & "2", chosen(1) & vbTab & "1-1" & vbTab & "2"}, Printed(Application.OpenForms.Cast(Of Form).Last(), chosen))
    End Sub

    <Fact>
    Public Sub 批量打印PrintsEachChosenDocumentOnceInColourOrInGrey()
        Dim f = Files("a" & Chr(12) & "b" & vbCrLf, "c" & vbCrLf).Take(2).ToArray(), h = WordSession()
        ' With no files chosen, the window shows the refusal and nothing is printed.
        Assert.Equal("请选择文档！", Run(Open(h, "批量打印"), Nothing))
        Dim sides = {f(0) & vbTab & "1-2" & vbTab & "1", f(1) & vbTab & "1-1" & vbTab & "1"}
        Assert.Equal(sides, Printed(Open(h, "批量打印"), f))
        ' The grey window 批量打印g logs exactly the same lines as the colour one.
        Assert.Equal(sides, Printed(Open(h, "批量打印g"), f))
    End Sub

    <Fact>
    Public Sub 批量打印指定页PrintsTheTypedPages()
        Dim f = Files("a" & vbCrLf, "c" & vbCrLf).Take(2).ToArray(), h = WordSession()
        ' "一" is not a page list, so the window asks for pages such as 1-3,5.
        Assert.Equal("请输入页码，如 1-3,5！", Run(Open(h, "打印指定页", "Text1", "一"), f))
        ' The typed range is logged unchanged for every file, here "1-2,4" for one-page files.
        Assert.Equal(f.Select(Function(p) p & vbTab & "1-2,4" & vbTab & "1").ToArray(), Printed(Open(h, "打印指定页", "Text1", "1-2,4"), f))
    End Sub

    <Fact>
    Public Sub 克隆文档SavesCopiesBesideTheActiveDocument()
        Dim h = WordSession()
        ' There is no saved active document yet, so the window refuses before checking the count.
        Assert.Equal("请先保存文档！", Press(Open(h, "设置打印项", "Text1", "2")))
        Dim f = Files("原文" & vbCrLf)
        h.Word.Documents.Open(f(0))
        Assert.Equal("请输入数字！", Press(Open(h, "设置打印项", "Text1", "两")))
        Press(Open(h, "设置打印项", "Text1", "2"))
        ' f(1) is the folder, because only one text was given; a count of 2 writes d0_1.doc and
        ' d0_2.doc beside d0.doc, each holding its text.
        Assert.Equal({"原文" & vbCr, "原文" & vbCr}, {Read(f(1) & "\d0_1.doc"), Read(f(1) & "\d0_2.doc")})
    End Sub

    <Fact>
    Public Sub 批量页眉清除横线And清除页脚ChangeTheChosenFiles()
        ' The first file has a footer holding a PAGE field; the second has no footer.
        Dim f = Files("{页脚}第{PAGE}页" & vbCrLf & "x" & vbCrLf, "y" & vbCrLf).Take(2).ToArray(), h = WordSession()
        Assert.Equal("请输入页眉文字！", Run(Open(h, "批量页眉"), f))
        Assert.Equal("请选择文档！", Run(Open(h, "批量页眉", "Text1", "标题"), Nothing))
        Run(Open(h, "批量页眉", "Text1", "标题"), f)
        ' 清除横线 runs on the first file only, and it adds the {无横线} mark under that file's header.
        Run(Open(h, "清除横线"), f.Take(1).ToArray())
        Assert.Equal({"{页眉}标题" & vbCr & "{无横线}" & vbCr & "{页脚}第{PAGE}页" & vbCr & "x" & vbCr, "{页眉}标题" & vbCr & "y" & vbCr}, f.Select(AddressOf Read).ToArray())
        Run(Open(h, "清除页脚"), f.Take(1).ToArray())
        ' 清除首页 leaves the second file's text as it was.
        Run(Open(h, "清除首页"), f.Skip(1).ToArray())
        Assert.Equal({"{页眉}标题" & vbCr & "{无横线}" & vbCr & "x" & vbCr, "{页眉}标题" & vbCr & "y" & vbCr}, f.Select(AddressOf Read).ToArray())
    End Sub

    <Fact>
    Public Sub word格式转换SavesEachChosenFileInTheFormat()
        ' The folder is kept (no Take), so f(2) below is the output folder.
        Dim f = Files("看{链接:http://a.cn|A站}" & vbCrLf, "b" & vbCrLf), h = WordSession()
        ' "pdf" is refused with the format message.
        Assert.Equal("请选择格式！", Run(Open(h, "word格式转换", "ComboBox1", "pdf"), f.Take(2).ToArray()))
        Run(Open(h, "word格式转换", "ComboBox1", "txt"), f.Take(2).ToArray())
        Run(Open(h, "word格式转换", "ComboBox1", "docx"), f.Take(1).ToArray())
        ' The txt copy keeps only the link's display text, while the docx copy keeps the link
        ' markup.
        Assert.Equal({"看A站" & vbCr, "b" & vbCr, "看{链接:http://a.cn|A站}" & vbCr}, {Read(f(2) & "\d0.txt"), Read(f(2) & "\d1.txt"), Read(f(2) & "\d0.docx")})
    End Sub

    <Fact>
    Public Sub 合并文档InsertsTheChosenFilesAtTheEnd()
        Dim f = Files("B{链接:http://b.cn|b}" & vbCrLf, "C" & vbCrLf).Take(2).ToArray(), h = Doc("A" & vbCr)
        Assert.Equal("请选择文档！", Run(Open(h, "合并"), Nothing))
        Run(Open(h, "合并"), f)
        ' The inserted link keeps its address in the merged document.
        Assert.Equal({"A" & vbCr & "Bb" & vbCr & "C" & vbCr, "http://b.cn"}, {Text(h), h.Word.ActiveDocument.Hyperlinks(1).Address})
    End Sub
End Class
