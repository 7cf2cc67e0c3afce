' IxtaVex's sheet, workbook, file and printing windows, each opened from its ribbon button.
Public Class BookTests
    ''' <summary>
    ''' Holds the session that Book starts, and Win and PrintLog click through it, so every test
    ''' that opens a window must call Book first.
    ''' </summary>
    Private H As HostSession

    ''' <summary>Excel on a new workbook of n sheets Sheet1.. (A1 holding the sheet's name).</summary>
    Private Function Book(Optional n As Integer = 2) As Excel.Workbook
        ' Each call starts a fresh host and replaces H, so no sheet or window carries over from an
        ' earlier call.
        H = ExcelSession()
        Dim wb = H.Excel.ActiveWorkbook
        For i = 1 To n
            ' Worksheets is 1-based, and each new sheet goes after the one before it, so Book(3)
            ' gives the order Sheet1, Sheet2, Sheet3 that later assertions compare against.
            If i > 1 Then wb.Worksheets.Add(After:=wb.Worksheets(i - 1))
            ' A1 holds the sheet's own name so copies can be traced. For example, the clone test
            ' expects the third sheet's A1 to read "Sheet1".
            wb.Worksheets(i).Range("A1").Value = wb.Worksheets(i).Name
        Next
        ' Tools that work on the active sheet start from Sheet1. The clone, picture and
        ' quick-access tests depend on this.
        wb.Worksheets(1).Activate()
        Return wb
    End Function

    ''' <summary>Clicks the ribbon button and gives the window it opened.</summary>
    Private Function Win(label As String, Optional caption As String = Nothing) As Form
        H.Click(label)
        ' Takes the last open form with the wanted caption, which defaults to the label. The
        ' caption is a separate argument because one button can open a window with another
        ' caption; 导出图片 opens 导出图片W once 反馈类型 is set.
        Return Application.OpenForms.Cast(Of Form).Last(Function(f) f.Text = If(caption, label))
    End Function

    Private Shared Function Ctl(f As Form, name As String) As Object
        ' Reads a non-public instance property of the form by name and returns it as Object, so
        ' callers use late binding on it (SetItemChecked, Text, SelectedIndex).
        Return f.GetType().GetProperty(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f)
    End Function

    Private Shared Sub Press(f As Form, Optional name As String = "Button1")
        Dim c = Ctl(f, name)
        ' Invokes the control's protected OnClick through reflection, so its click handlers run
        ' without the window being shown or focused. This works for any control, including the
        ' ListBox that 快速访问栏 reacts to.
        c.GetType().GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(c, {EventArgs.Empty})
    End Sub

    ''' <summary>Runs act while a timer closes the modal window captioned caption (or hands it to onIt); True when one came.</summary>
    Private Shared Function Modal(act As Action, Optional caption As String = "提示", Optional onIt As Action(Of Form) = Nothing) As Boolean
        ' A Windows Forms timer ticks on the UI thread only while messages are pumped. That
        ' happens while act sits in a modal dialog's loop, so the tick can find and answer that
        ' dialog.
        Dim seen = False, t As New System.Windows.Forms.Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               For Each f In Application.OpenForms.Cast(Of Form).ToList()
                                   ' The seen flag makes sure only the first visible window with
                                   ' the caption is handled, even if later ticks still see it.
                                   If f.Text = caption AndAlso f.Visible AndAlso Not seen Then
                                       seen = True
                                       ' Passing onIt answers the dialog instead of closing it.
                                       ' PrintLog uses this to press one of the print-mode
                                       ' buttons.
                                       If onIt Is Nothing Then f.Close() Else onIt(f)
                                   End If
                               Next
                           End Sub
        t.Start()
        ' act runs to completion before the timer stops, so the result is True only if a matching
        ' window appeared while act ran.
        act()
        t.Stop()
        Return seen
    End Function

    ''' <summary>A new folder (local path) holding the named files: workbooks with sheets A (A1 its name) and B (B2 "x").</summary>
    Private Shared Function Folder(ParamArray names() As String) As String
        ' The "N" GUID format is 32 hex digits without hyphens, which gives every call its own
        ' empty folder under the temp path.
        Dim d = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "bt" & Guid.NewGuid().ToString("N"))).FullName
        For Each n In names
            ' Each file is text in the sectioned form "[sheet]" followed by "address<tab>value"
            ' lines. For example, a.txt holds sheet A with A1 = "a.txt" and sheet B with B2 = "x".
            ' The export test reads its output back in the same form.
            IO.File.WriteAllText(IO.Path.Combine(d, n), "[A]" & vbLf & "A1" & vbTab & n & vbLf & "[B]" & vbLf & "B2" & vbTab & "x" & vbLf)
        Next
        Return d
    End Function

    ''' <summary>Queues the picker's answer: the folder's named files, Windows-style.</summary>
    Private Shared Function Pick(d As String, ParamArray names() As String) As String()
        ' Paths are converted to the host's form before being queued. Tests that compare listed or
        ' logged paths use the returned array, not local paths.
        Dim a = names.Select(Function(n) Microsoft.Office.HostPath.ToHost(IO.Path.Combine(d, n))).ToArray()
        ' The whole array is queued as one answer, for a picker that returns several files.
        Excel.Pickers.Answers.Enqueue(a)
        Return a
    End Function

    Private Shared Function Names(wb As Excel.Workbook) As String
        Return String.Join(",", wb.Worksheets.Cast(Of Excel.Worksheet).Select(Function(s) s.Name))
    End Function

    Private Shared Function Files(d As String) As String
        ' File names only, sorted, so the result does not depend on the directory's listing order.
        Return String.Join(",", IO.Directory.GetFiles(d).Select(Function(f) IO.Path.GetFileName(f)).OrderBy(Function(f) f))
    End Function

    Private Shared Function Picture(sh As Excel.Worksheet) As String
        ' The folder starts empty. The 7×5 bitmap saved as p.png stays in it, which is why p.png
        ' appears in the export listings.
        Dim d = Folder(), p = IO.Path.Combine(d, "p.png")
        Using b As New Bitmap(7, 5)
            b.Save(p)
        End Using
        sh.Shapes.AddPicture(p, False, True, 0, 0, 7, 5)
        ' The same picture is added twice, so the sheet holds two shapes and the exports produce
        ' two files.
        sh.Shapes.AddPicture(p, False, True, 0, 0, 7, 5)
        Return d
    End Function

    <Fact>
    Public Sub 导出工作表SavesTheCheckedSheetsAsWorkbooks()
        Book(3)
        Dim f = Win("导出工作表"), d = Folder()
        ' Index 1 is Sheet2, so only Sheet1 and Sheet3 remain checked for export.
        Ctl(f, "CheckedListBox1").SetItemChecked(1, False)
        ' The folder picker takes a single path string, not an array.
        Excel.Pickers.Answers.Enqueue(Microsoft.Office.HostPath.ToHost(d))
        Press(f)
        Assert.Equal("Sheet1.xlsx,Sheet3.xlsx", Files(d))
        ' Carriage returns are stripped before comparing. The exported file holds only its own
        ' sheet, with A1 naming it.
        Assert.Equal("[Sheet3]" & vbLf & "A1" & vbTab & "Sheet3" & vbLf, IO.File.ReadAllText(d & "/Sheet3.xlsx").Replace(vbCr, ""))
    End Sub

    <Fact>
    Public Sub 导出图片SavesThePicturesInTheChosenFolder()
        Dim wb = Book(), f = Win("导出图片"), d = Picture(wb.ActiveSheet)
        Excel.Pickers.Answers.Enqueue(Microsoft.Office.HostPath.ToHost(d))
        Press(f)
        ' Each shape is saved under its shape name plus .png, next to the source p.png. The width
        ' check shows the saved image keeps the original 7 pixels.
        Assert.Equal("p.png,图片 1.png,图片 2.png", Files(d))
        Assert.Equal(7, Image.FromFile(d & "/图片 2.png").Width)
    End Sub

    <Fact>
    Public Sub 导出图片WSavesThePicturesInTheWorkbooksFolderOnlyWhenSaved()
        Dim wb = Book(), d = Picture(wb.ActiveSheet)
        ' With 导出方式 set to "AA", the button opens 导出图片W. Pressing it on the unsaved workbook only
        ' shows 提示; after SaveAs, the pictures land in the workbook's own folder.
        IxtaVex.手工打开.导出方式 = "AA"
        Dim f = Win("导出图片W", "导出图片W")
        Assert.True(Modal(Sub() Press(f)))
        wb.SaveAs(d & "/书.txt")
        Press(f)
        Assert.Equal("p.png,书.txt,图片 1.png,图片 2.png", Files(d))
        ' These are shared static settings, so they are reset before the test ends to keep other
        ' tests unaffected.
        IxtaVex.手工打开.导出方式 = ""
        SettingsStore.AppState.Start反馈类型 = "直接导出图片"
        Assert.NotNull(Win("导出图片", "导出图片W"))
        SettingsStore.AppState.Start反馈类型 = ""
    End Sub

    <Fact>
    Public Sub 删除图片DeletesTheSheetsPictures()
        Dim wb = Book()
        Picture(wb.ActiveSheet)
        Press(Win("删除图片"))
        Assert.Equal(0, wb.ActiveSheet.Shapes.Count)
    End Sub

    <Fact>
    Public Sub 合并工作簿CopiesTheSheetsOfTheChosenFilesOrRefusesNone()
        Dim wb = Book(1), f = Win("合并工作簿"), d = Folder("a.txt", "b.txt")
        ' A queued Nothing acts as a cancelled picker, and the tool refuses with 提示.
        Excel.Pickers.Answers.Enqueue(Nothing)
        Assert.True(Modal(Sub() Press(f)))
        Pick(d, "a.txt", "b.txt")
        Press(f)
        ' Each file brings sheets A and B. The second file's names clash with the first, so its
        ' copies get " (2)"; A (2) therefore holds b.txt in A1.
        Assert.Equal("Sheet1,A,B,A (2),B (2)", Names(wb))
        Assert.Equal("b.txt", wb.Worksheets("A (2)").Range("A1").Value)
    End Sub

    <Fact>
    Public Sub 合并工作表StacksEverySheetIntoANewSheet()
        Dim wb = Book()
        Press(Win("合并工作表"))
        Assert.Equal("Sheet1,Sheet2,合并", Names(wb))
        ' Each sheet's content is stacked one block below the last: Sheet1's A1 goes to row 1 and
        ' Sheet2's to row 2 of 合并.
        Assert.Equal("Sheet2", wb.Worksheets("合并").Range("A2").Value)
    End Sub

    <Fact>
    Public Sub 合并同名表StacksSheetsOfOneNameInANewWorkbook()
        Book(1)
        Dim f = Win("合并同名表")
        Pick(Folder("a.txt", "b.txt"), "a.txt", "b.txt")
        Press(f)
        ' The result goes to a new workbook, which becomes the active one.
        Dim nb = H.Excel.ActiveWorkbook
        Assert.Equal("A,B", Names(nb))
        ' Sheets are merged by name across files: a.txt's A fills row 1 and b.txt's fills row 2.
        ' Sheet B's single value x also ends up in A2.
        Assert.Equal("b.txt", nb.Worksheets("A").Range("A2").Value)
        Assert.Equal("x", nb.Worksheets("B").Range("A2").Value)
    End Sub

    <Fact>
    Public Sub 排序工作表OrdersTheSheetsDescending()
        Dim wb = Book(3)
        ' Renaming the middle sheet to 甲 shows the order is by name and not by position;
        ' descending puts 甲 before the Latin names.
        wb.Worksheets(2).Name = "甲"
        Dim f = Win("排序工作表")
        Ctl(f, "RadioButton2").Checked = True
        Press(f)
        Assert.Equal("甲,Sheet3,Sheet1", Names(wb))
    End Sub

    <Fact>
    Public Sub 移动工作表MovesTheChosenSheetUpAndDown()
        Dim wb = Book(3), f = Win("移动工作表")
        ' Index 2 is Sheet3, and Button1 moves it up one place. Button3 then moves it down;
        ' pressing it again with the sheet already last leaves the order unchanged.
        Ctl(f, "ListBox1").SelectedIndex = 2
        Press(f)
        Assert.Equal("Sheet1,Sheet3,Sheet2", Names(wb))
        Press(f, "Button3")
        Press(f, "Button3")
        Assert.Equal("Sheet1,Sheet2,Sheet3", Names(wb))
    End Sub

    <Fact>
    Public Sub 克隆工作表MakesCopiesAfterTheActiveSheet()
        Dim wb = Book(), f = Win("克隆工作表")
        ' The count 2 makes two copies of the active Sheet1, named " (2)" and " (3)", placed
        ' before Sheet2.
        Ctl(f, "TextBox1").Text = "2"
        Press(f)
        Assert.Equal("Sheet1,Sheet1 (2),Sheet1 (3),Sheet2", Names(wb))
        Assert.Equal("Sheet1", wb.Worksheets(3).Range("A1").Value)
    End Sub

    <Fact>
    Public Sub 批量删除DeletesTheCheckedSheetsButNotAll()
        Dim wb = Book(3), f = Win("批量删除"), c = Ctl(f, "CheckedListBox1")
        For i = 0 To 2
            c.SetItemChecked(i, True)
        Next
        ' Checking every sheet is refused, because a workbook cannot lose all its sheets.
        ' Unchecking Sheet2 then deletes the other two.
        Assert.True(Modal(Sub() Press(f)))
        c.SetItemChecked(1, False)
        Press(f)
        Assert.Equal("Sheet2", Names(wb))
    End Sub

    ''' <summary>
    ''' The strings fill TextBox1, TextBox2 and so on in order, on a fresh two-sheet workbook, and
    ''' the result is the comma-joined sheet names.
    ''' </summary>
    Private Function Rename(label As String, ParamArray texts() As String) As String
        Dim wb = Book(), f = Win(label)
        For i = 0 To texts.Length - 1
            Ctl(f, "TextBox" & (i + 1)).Text = texts(i)
        Next
        Press(f)
        Return Names(wb)
    End Function

    <Fact>
    Public Sub C添加前后缀AddsPrefixAndSuffix()
        Assert.Equal("前Sheet1后,前Sheet2后", Rename("C添加前后缀", "前", "后"))
    End Sub

    <Fact>
    Public Sub C替换删除字符DeletesAText()
        Assert.Equal("1,2", Rename("C替换删除字符", "Sheet", ""))
    End Sub

    <Fact>
    Public Sub C名称加序号NumbersTheSheets()
        ' The number in the box is the first number, so with 5 the sheets become 5-Sheet1 and
        ' 6-Sheet2.
        Assert.Equal("5-Sheet1,6-Sheet2", Rename("C名称加序号", "5"))
    End Sub

    <Fact>
    Public Sub C自定义命名NamesTheSheetsBaseAndNumber()
        Assert.Equal("表1,表2", Rename("C自定义命名", "表"))
    End Sub

    <Fact>
    Public Sub C单元格内容SwapsNamesAndKeepsThemWhenExcelRefusesOne()
        Dim wb = Book(), sh = wb.ActiveSheet
        ' With B1:B2 selected, the cells name the sheets in order, which swaps the two names.
        sh.Range("B1").Value = "Sheet2"
        sh.Range("B2").Value = "Sheet1"
        sh.Range("B1:B2").Select()
        Press(Win("C单元格内容"))
        Assert.Equal("Sheet2,Sheet1", Names(wb))
        ' "a[1]" has a bracket, which sheet names cannot hold. The refusal leaves both names as
        ' they were after the swap.
        sh.Range("B2").Value = "a[1]"
        Assert.True(Modal(Sub() Press(Win("C单元格内容"))))
        Assert.Equal("Sheet2,Sheet1", Names(wb))
    End Sub

    <Fact>
    Public Sub C工作表重命名RefusesANameExcelForbids()
        Dim wb = Book(), f = Win("C工作表重命名")
        ' The three names are refused for a slash, for duplicating an existing sheet, and for
        ' having 32 characters, one over the 31-character limit.
        For Each bad In {"a/b", "Sheet2", New String("x"c, 32)}
            Ctl(f, "TextBox1").Text = bad
            Assert.True(Modal(Sub() Press(f)))
        Next
        Ctl(f, "TextBox1").Text = "月报"
        Press(f)
        Assert.Equal("月报,Sheet2", Names(wb))
    End Sub

    ''' <summary>
    ''' RenameFiles does not start a session, so its callers call Book first.
    ''' </summary>
    Private Function RenameFiles(label As String, ParamArray texts() As String) As String
        Dim f = Win(label), d = Folder("a.txt", "b.txt")
        For i = 0 To texts.Length - 1
            Ctl(f, "TextBox" & (i + 1)).Text = texts(i)
        Next
        Pick(d, "a.txt", "b.txt")
        Press(f)
        Return Files(d)
    End Function

    <Fact>
    Public Sub W前后缀RenamesTheChosenFiles()
        Book()
        Assert.Equal("xay.txt,xby.txt", RenameFiles("W前后缀", "x", "y"))
    End Sub

    <Fact>
    Public Sub W替换ReplacesInFileNames()
        Book()
        Assert.Equal("b.txt,c.txt", RenameFiles("W替换", "a", "c"))
    End Sub

    <Fact>
    Public Sub W序号NumbersTheFiles()
        Book()
        Assert.Equal("1-a.txt,2-b.txt", RenameFiles("W序号", "1"))
    End Sub

    <Fact>
    Public Sub W单元格NamesFilesAfterTheSelectedCells()
        Dim sh = Book().ActiveSheet
        sh.Range("C1").Value = "乙"
        sh.Range("C2").Value = "甲"
        sh.Range("C1:C2").Select()
        ' Files are renamed in pick order after the selected cells (a.txt to 乙, b.txt to 甲),
        ' keeping the extension.
        Assert.Equal("乙.txt,甲.txt", RenameFiles("W单元格"))
    End Sub

    <Fact>
    Public Sub W修改扩展名ChangesTheExtension()
        Book()
        Assert.Equal("a.csv,b.csv", RenameFiles("W修改扩展名", "csv"))
    End Sub

    <Fact>
    Public Sub 目录文件路径WritesNamesAndLinkedPaths()
        Dim sh = Book().ActiveSheet, d = Folder("a.txt")
        ' The file names are written from the active cell B2 downward, with a HYPERLINK formula in
        ' the next column holding the host-form path.
        sh.Range("B2").Select()
        Dim f = Win("目录文件路径")
        Excel.Pickers.Answers.Enqueue(Microsoft.Office.HostPath.ToHost(d))
        Press(f)
        Assert.Equal("a.txt", sh.Range("B2").Value)
        Assert.Equal("=HYPERLINK(""" & Microsoft.Office.HostPath.ToHost(d) & "\a.txt"")", sh.Range("C2").Formula)
    End Sub

    <Fact>
    Public Sub 导入文本SplitsTheLinesByTheDelimiter()
        Dim sh = Book().ActiveSheet, d = Folder()
        IO.File.WriteAllText(d & "/t.txt", "1,2" & vbCrLf & "甲,乙", System.Text.Encoding.Default)
        Dim f = Win("导入文本")
        ' Index 1 selects the comma: "1,2" splits into A1 and B1, and numeric text becomes the
        ' number 2.0.
        Ctl(f, "ComboBox1").SelectedIndex = 1
        Pick(d, "t.txt")
        Press(f)
        Assert.Equal(2.0, sh.Range("B1").Value)
        Assert.Equal("甲", sh.Range("A2").Value)
    End Sub

    <Fact>
    Public Sub Excel格式转换SavesTheFilesInTheChosenFormat()
        Book()
        Dim f = Win("Excel格式转换"), d = Folder("a.txt")
        Ctl(f, "ComboBox1").SelectedIndex = 1
        Pick(d, "a.txt")
        Press(f)
        ' The converted copy is written beside the original, which stays.
        Assert.Equal("a.txt,a.xls", Files(d))
    End Sub

    <Fact>
    Public Sub N多文件内查找ListsFileSheetAndCell()
        Book()
        Dim f = Win("N多文件内查找"), a = Pick(Folder("a.txt", "b.txt"), "a.txt", "b.txt")
        Ctl(f, "TextBox1").Text = "x"
        Press(f)
        ' Each entry is the host path, two spaces, then sheet!cell. Searching "x" matches A1
        ' ("a.txt" contains an x) and B2 in both files.
        Assert.Equal({a(0) & "  A!A1", a(0) & "  B!B2", a(1) & "  A!A1", a(1) & "  B!B2"}, CType(Ctl(f, "ListBox1"), ListBox).Items.Cast(Of String).ToArray())
    End Sub

    <Fact>
    Public Sub N多文件替换ReplacesAndSaves()
        Book()
        Dim f = Win("N多文件替换"), d = Folder("a.txt", "b.txt")
        Ctl(f, "TextBox1").Text = "x"
        Ctl(f, "TextBox2").Text = "y"
        Pick(d, "a.txt", "b.txt")
        Press(f)
        ' Each file has two cells containing x, so two files give 4 replacements, and the count is
        ' shown in the window caption.
        Assert.Equal("已替换 4 处", f.Text)
        Assert.Contains("B2" & vbTab & "y", IO.File.ReadAllText(d & "/b.txt"))
    End Sub

    ''' <summary>Prints a.txt and b.txt through FrmE's button (1 single-sided, 2 double-sided); the log, a and b for the files.</summary>
    Private Function PrintLog(button As Integer, clicks As Integer) As String
        Book()
        ' Clicking FrmE shows the modal 选择打印方式 window. Its Button1 or Button2 is pressed from the
        ' timer to choose single- or double-sided printing.
        Assert.True(Modal(Sub() H.Click("FrmE"), "选择打印方式", Sub(w) Press(w, "Button" & button)))
        ' The last open form is the printing window the choice opened.
        Dim log = Folder() & "/print.log", f = Application.OpenForms.Cast(Of Form).Last(), a = Pick(Folder("a.txt", "b.txt"), "a.txt", "b.txt")
        ' The variable is set before any press, so the print calls append to this log file.
        Environment.SetEnvironmentVariable("OFFICEHOST_PRINT_LOG", log)
        For i = 1 To clicks
            Press(f)
        Next
        ' Host paths are replaced by a and b so the expected text does not depend on the temporary
        ' folder.
        Return IO.File.ReadAllText(log).Replace(a(0), "a").Replace(a(1), "b")
    End Function

    <Fact>
    Public Sub FrmESingleSidedOpens批量打印WhichPrintsEachFileOnce()
        Assert.Equal("a	1-2	1" & vbCrLf & "b	1-2	1" & vbCrLf, PrintLog(1, 1))
        Assert.Equal("AA", IxtaVex.手工打开.xx)
    End Sub

    <Fact>
    Public Sub FrmEDoubleSidedOpens批量打印双面WhichPrintsOddPagesThenEvenPages()
        ' Double-sided printing takes two presses: the first logs page 1 of every file, the second
        ' page 2.
        Assert.Equal("a	1	1" & vbCrLf & "b	1	1" & vbCrLf & "a	2	1" & vbCrLf & "b	2	1" & vbCrLf, PrintLog(2, 2))
    End Sub

    <Fact>
    Public Sub 快速访问栏ActivatesTheClickedSheet()
        Dim wb = Book(), f = Win("快速访问栏")
        ' The quick-access window stays on top, and clicking an entry of ListBox1 activates the
        ' sheet at that index.
        Assert.True(f.TopMost)
        Ctl(f, "ListBox1").SelectedIndex = 1
        Press(f, "ListBox1")
        Assert.Equal("Sheet2", wb.ActiveSheet.Name)
    End Sub

    <Fact>
    Public Sub 屏幕画笔DrawsWithTheMouseAndClosesOnEsc()
        Book()
        Dim f = Win("屏幕画笔"), m = f.GetType().GetMethod("OnMouseMove", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Assert.Equal(Screen.PrimaryScreen.Bounds, f.Bounds)
        ' The first move, with no button down, sets the start point. The second, with the left
        ' button, draws to (50,10), so pixel (30,10) on the line turns red.
        m.Invoke(f, {New MouseEventArgs(MouseButtons.None, 0, 10, 10, 0)})
        m.Invoke(f, {New MouseEventArgs(MouseButtons.Left, 0, 50, 10, 0)})
        Assert.Equal(Color.Red.ToArgb(), CType(f.BackgroundImage, Bitmap).GetPixel(30, 10).ToArgb())
        ' Escape closes the window and disposes it.
        f.GetType().GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {New KeyEventArgs(Keys.Escape)})
        Assert.True(f.IsDisposed)
    End Sub

    <Fact>
    Public Sub 推荐工具ListsTheToolGroupsOfBothAddIns()
        Book()
        Dim t = Ctl(Win("推荐工具"), "Label1").Text
        Assert.Contains("批量工具", t)
        Assert.Contains("文档打印组", t)
    End Sub

    <Fact>
    Public Sub 清理DeletesTheAddInsRegistrySettings()
        Book()
        ' The key is created with a value first, so the assertion shows the tool removes the whole
        ' key, not only its values.
        Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\HBGK88Area").SetValue("session", "开启")
        Press(Win("清理"))
        Assert.Null(Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\HBGK88Area"))
    End Sub
End Class
