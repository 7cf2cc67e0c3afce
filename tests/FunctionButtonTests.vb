''' <summary>
''' Checks what the ribbon's function buttons do in an Excel session where C7 holds 5 formatted
''' "0.00" and is selected. While a click blocks, a 100 ms timer runs Answer over every open window:
''' it logs each window once, fills the wizard's or input box's text, and presses the first of 不再显示,
''' 是, 确定, 退出 that the window has, or closes it. ClickAnswering returns the log's strings: window
''' type names, or "向导:" plus the formula the wizard opened with, followed by the active cell's
''' number format and shown text. The theories join these with "|" and compare them. The English
''' theory sets the language and restores it in Finally.
''' </summary>
Public Class FunctionButtonTests
    ''' <summary>What Ribbon1's IF button writes, in either language.</summary>
    Private Const IfFormula As String = "=IF(C1="""","""",""""""""&C1&""""""""&"";""&""""""""&C2&""""""""&"";""&""""""""&C3&""""""""&"";""&""""""""&C4&""""""""&"";""&""""""""&C5&""""""""&"";""&""""""""&C6&""""""""&"";""&""""""""&C7&""""""""&"";""&""""""""&C8&""""""""&"";""&""""""""&C9&"""""""")"


    ''' <summary>Answers the windows open now: the wizard and InputDialog get their text, then
    ''' 不再显示/是/确定/退出 is pressed. Wizard formulas and window types are logged.</summary>
    Friend Shared Sub Answer(wizard As String, typed As String, log As List(Of Object))
        ' A snapshot is taken because pressing buttons and closing windows change OpenForms during
        ' the loop.
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            Dim isWizard = TypeOf f Is Excel.FunctionWizard
            Dim box = f.Controls.OfType(Of TextBox)().FirstOrDefault()
            ' The Form object itself goes into the log, so a window is logged once however many
            ' ticks see it. The formula is logged before the box is overwritten.
            If Not log.Contains(f) Then log.Add(f) : log.Add(If(isWizard, "向导:" & box.Text, f.GetType().Name))
            ' An empty answer leaves the box's text as the button wrote it.
            If box IsNot Nothing AndAlso If(isWizard, wizard, typed) <> "" Then box.Text = If(isWizard, wizard, typed)
            Dim buttons = f.Controls.OfType(Of Button)()
            ' The order of the list sets the priority: a window with both 不再显示 and 确定 gets 不再显示.
            Dim b = {"不再显示", "是", "确定", "退出"}.Select(Function(t) buttons.FirstOrDefault(Function(x) x.Text = t)).FirstOrDefault(Function(x) x IsNot Nothing)
            If b Is Nothing Then f.Close() Else b.PerformClick()
        Next
    End Sub

    ''' <summary>Clicks with C7 selected (a number formatted "0.00"), answering windows from a timer;
    ''' logs the cell's format and what it reads as.</summary>
    Friend Shared Function ClickAnswering(label As String, wizard As String, typed As String) As List(Of String)
        Dim host = ExcelSession()
        host.Excel.ActiveSheet.Range("C7").Value = 5
        host.Excel.ActiveSheet.Range("C7").NumberFormat = "0.00"
        host.Excel.ActiveSheet.Range("C7").Select()
        Dim log As New List(Of Object)
        ' The shared Answer is Nothing during the click and is put back to True afterwards, so
        ' later tests run with True.
        Excel.FunctionWizard.Answer = Nothing
        Using t As New Timer With {.Interval = 100}
            AddHandler t.Tick, Sub() Answer(wizard, typed, log)
            t.Start()
            host.Click(label)
        End Using
        ' One more pass after the timer stops handles windows still open after Click returns.
        Answer(wizard, typed, log)
        Excel.FunctionWizard.Answer = True
        log.Add(CStr(host.Excel.ActiveCell.NumberFormat))
        log.Add(CStr(host.Excel.ActiveCell.Text))
        ' OfType(Of String) drops the Form entries that were kept only to log each window once.
        Return log.OfType(Of String)().ToList()
    End Function

    Friend Shared Sub Press(f As Form, name As String)
        CType(f.Controls(name), Button).PerformClick()
    End Sub

    <Theory>
    <InlineData("SUM", "SUM", "", "向导:=SUM()|加载函数|General|SUM")>
    <InlineData("SQLCOUNT", "0", "", "向导:=SQLCOUNT(|加载函数|向导:=SQLLOADMacro()|General|0")>
    <InlineData("YWDYWP8W2QD74", "公式", "", "向导:=YWDYWP8W2QD74(""Y1"")|加载函数|向导:=ExcelF.CQRMEUPUITK2TV995(Y1,Y2,Y3:Y4,Y5,Y6,Y7)|General|公式")>
    <InlineData("OnSecondaryButtonClick", "", "x", "InputDialog|向导:=新版()|加载函数|General|#NAME?")>
    <InlineData("帮助文档", "", "", "FrmH|向导:=VlookS123()|0.00|#NAME?")>
    <InlineData("D-Ray 函数/IF", "", "", "向导:" & IfFormula & "|0.00|0.00")>
    <InlineData("MULTILINE", "", "", "向导:=TESTOMULTIPLO(A1:A14,1.4)|0.00|#NAME?")>
    <InlineData("记事本", "", "", "FrmH|向导:=eN2Pp6rx3V5D2Y6neiP19LBL()|0.00|#NAME?")>
    <InlineData("函数/IF", "", "", "向导:=IF($B7=0,"""",tqsj(C7,2))|General|0")>
    Public Sub FunctionButtonWritesItsFormulaOpensTheWizardAndRefusedLicenceShowsTheLoader(label As String, wizard As String, typed As String, expected As String)
        Assert.Equal(expected, String.Join("|", ClickAnswering(label, wizard, typed)))
    End Sub

    <Theory>
    <InlineData("Disp3D", "=Disp3D(A2,B2,C2,A5,B5,C5)")>
    <InlineData("Disp3Dist11", "=Disp3Dist11(A2,A5)")>
    <InlineData("displayintervals", "=displayintervals(C3,C4,C6,C7,C10)")>
    <InlineData("MULTILINE", "=MULTILINE(A1:A14,1.4)")>
    <InlineData("D-Ray 函数/IF", IfFormula)>
    Public Sub EnglishFunctionButtonsWriteFormulasThatExcelTakes(label As String, formula As String)
        IxtaVex.LanguageModule.SelectedLanguage = "English"
        Try
            Assert.Equal("向导:" & formula, ClickAnswering(label, "", "")(0))
        Finally
            ' Finally restores the language even when the assertion fails, so later tests are not
            ' run in English.
            IxtaVex.LanguageModule.SelectedLanguage = Nothing
        End Try
    End Sub

    <Fact>
    Public Sub GuideWorkbooksOpenOnceEach()
        ' Both shared state values are emptied first, so clicks from earlier tests do not change
        ' what gets opened.
        SettingsStore.AppState.AddInOpened = "" : SettingsStore.AppState.WendnagaiHaoma = ""
        Dim books = {"jishusuan.xlam", "chuangkoushu.xlam", "李明.xlsx"}
        For Each b In books
            ' The stub workbooks are written into the application's base directory.
            IO.File.WriteAllText(AppDomain.CurrentDomain.BaseDirectory & b, "[Sheet1]" & vbLf)
        Next
        For Each label In {"AddNumber", "GetformData", "GetformData", "SUM求和", "MIN最小值", "Avhg平均值"}
            ClickAnswering(label, "", "")
        Next
        Dim open = ExcelSession().Excel.Workbooks.Cast(Of Excel.Workbook)().Select(Function(w) w.Name).ToList()
        ' Each book must be open exactly once, even though GetformData is clicked twice.
        Assert.Equal({1, 1, 1}, books.Select(Function(b) open.Where(Function(n) n.EndsWith(b)).Count()))
    End Sub

    <Fact>
    Public Sub CatalogueThatFailedToLoadIsTriedAgain()
        ClickAnswering("IxtaVexVSTO用户自创函数.test", "", "")
        Assert.NotEqual("已工作", SettingsStore.AppState.局数)
    End Sub

    <Fact>
    Public Sub FirstFormatClickWritesIntoTheSelectedCellOfTheUsersWorkbook()
        SettingsStore.AppState.LoadState = "" ' as on a session's first click, which opens the library
        ' The workbook count is taken before clicking and must rise by exactly one.
        Dim host = ExcelSession(), books = host.Excel.Workbooks.Count + 1
        Assert.Equal("向导:=新版()|加载函数|General|#NAME?", String.Join("|", ClickAnswering("OnFormatButtonClick", "", "")))
        Assert.Equal(books, host.Excel.Workbooks.Count)
        ' The formula lands in C7 of the sheet that was active, not in the workbook the click
        ' opened.
        Assert.Equal("=新版()", host.Excel.ActiveSheet.Range("C7").Formula)
    End Sub

    <Fact>
    Public Sub TypedChoiceWritesTheFormulaAndTipsStayAwayAfter不再显示()
        ' The first click shows SecondaryForm and 不再显示 is pressed on it, so the second click shows
        ' only InputDialog.
        Assert.Equal("SecondaryForm|InputDialog|向导:=syrinia_RUN()|加载函数|General|#NAME?", String.Join("|", ClickAnswering("syrinia_RUN", "", "插入函数")))
        Assert.Equal("InputDialog|向导:=syrinia_RUN()|加载函数|General|#NAME?", String.Join("|", ClickAnswering("syrinia_RUN", "", "插入函数")))
    End Sub

    <Fact>
    Public Sub MacroSettingsChooseTheCountFormula()
        For Each choice In {"SQLITE", "其他"}
            ExcelSession().Click("宏设置")
            Dim macro = Shown("宏设置")
            CType(macro.Controls(choice), RadioButton).Checked = True
            Press(macro, "确定")
            ' The radio choice changes the formula that the SQLCOUNT button writes.
            Assert.Equal(If(choice = "SQLITE", "向导:=计数SQLITE(|General|#NAME?", "向导:=SQLCOUNT(|General|#NAME?"), String.Join("|", ClickAnswering("SQLCOUNT", "", "")))
        Next
    End Sub
End Class
