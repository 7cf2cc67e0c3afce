Public Class FunctionButtonTests

    ''' <summary>Answers the windows open now: the wizard and InputDialog get their text, then
    ''' 是/确定/退出 is pressed. Wizard formulas and window types are logged.</summary>
    Friend Shared Sub Answer(wizard As String, typed As String, log As List(Of Object))
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            Dim isWizard = TypeOf f Is Excel.FunctionWizard
            Dim box = f.Controls.OfType(Of TextBox)().FirstOrDefault()
            If Not log.Contains(f) Then log.Add(f) : log.Add(If(isWizard, "向导:" & box.Text, f.GetType().Name))
            If box IsNot Nothing AndAlso If(isWizard, wizard, typed) <> "" Then box.Text = If(isWizard, wizard, typed)
            Dim buttons = f.Controls.OfType(Of Button)()
            Dim b = {"是", "确定", "退出"}.Select(Function(t) buttons.FirstOrDefault(Function(x) x.Text = t)).FirstOrDefault(Function(x) x IsNot Nothing)
            If b Is Nothing Then f.Close() Else b.PerformClick()
        Next
    End Sub

    ''' <summary>Clicks with B2 selected (a number formatted "0.00"), answering windows from a timer.</summary>
    Friend Shared Function ClickAnswering(label As String, wizard As String, typed As String) As List(Of String)
        Dim host = ExcelSession()
        host.Excel.ActiveSheet.Range("B2").Value = 5
        host.Excel.ActiveSheet.Range("B2").NumberFormat = "0.00"
        host.Excel.ActiveSheet.Range("B2").Select()
        Dim log As New List(Of Object)
        Excel.FunctionWizard.Answer = Nothing
        Using t As New Timer With {.Interval = 100}
            AddHandler t.Tick, Sub() Answer(wizard, typed, log)
            t.Start()
            host.Click(label)
        End Using
        Answer(wizard, typed, log)
        Excel.FunctionWizard.Answer = True
        log.Add(CStr(host.Excel.ActiveCell.NumberFormat))
        Return log.OfType(Of String)().ToList()
    End Function

    Friend Shared Sub Press(f As Form, name As String)
        CType(f.Controls(name), Button).PerformClick()
    End Sub

    <Theory>
    <InlineData("SUM", "SUM", "", "向导:=SUM()|加载函数|General")>
    <InlineData("SQLCOUNT", "0", "", "向导:=SQLCOUNT(|加载函数|向导:=SQLLOADMacro()|General")>
    <InlineData("AddNumber", "26", "", "向导:=AddNumber(""20"",""6"")|加载函数|General")>
    <InlineData("YWDYWP8W2QD74", "公式", "", "向导:=YWDYWP8W2QD74(""Y1"")|加载函数|向导:=ExcelF.CQRMEUPUITK2TV995(Y1,Y2,Y3:Y4,Y5,Y6,Y7)|General")>
    <InlineData("Application.Run", "远山示例科技通过青禾信息公司授权", "", "向导:=VBA.Application.Run(""编程连接器.xla!AddConnector"",""没有资源请联系：010-55500000"")|加载函数|General")>
    <InlineData("SYRINIA", "SYRINIA!N3nn5ce", "", "向导:=T()|加载函数|General")>
    <InlineData("SUM求和", "", "", "向导:=SUM(A3:A14)|General")>
    <InlineData("hbgpxpz", "", "", "向导:=hbgpxpz(一等,类型,数量)|General")>
    <InlineData("YUIOPQ_TAB", "横板格式", "", "向导:=YUIOPQ_TAB()|加载函数|General")>
    <InlineData("OnPrimaryButtonClick", "", "", "向导:|加载函数|0.00")>
    <InlineData("IxtaVexVSTO用户自创函数.test", "IxtaVexVSTO用户自创函数.test(10)", "", "向导:=hgfz()|加载函数|General")>
    <InlineData("IxtaVex加载表单", "加载表单", "", "向导:=加载文件()|加载函数|General")>
    <InlineData("OnSecondaryButtonClick", "", "x", "InputDialog|向导:=新版()|加载函数|General")>
    <InlineData("OnFormulaButtonClick2", "", "x", "InputDialog|向导:|加载函数|0.00")>
    <InlineData("syrinia_RUN", "#NAME?", "插入函数", "SecondaryForm|InputDialog|向导:=syrinia_RUN()|加载函数|General")>
    <InlineData("IF", "#VALUE!", "", "向导:=IF(RC2=0,"""",tqsj(RC,2))|加载函数|General")>
    <InlineData("Destab", "", "", "向导:=Destanza(C2,C3)|0.00")>
    <InlineData("帮助文档", "", "", "FrmH|向导:=VlookS123()|0.00")>
    <InlineData("FXcmd1", "", "", "向导:cw9999999|0.00")>
    <InlineData("SYRINIACheckHIDName", "", "", "向导:=SYRINIACheckHIDName(|0.00")>
    Public Sub FunctionButtonWritesItsFormulaOpensTheWizardAndRefusedLicenceShowsTheLoader(label As String, wizard As String, typed As String, expected As String)
        Assert.Equal(expected, String.Join("|", ClickAnswering(label, wizard, typed)))
    End Sub

    <Fact>
    Public Sub FirstFormatClickWritesIntoTheSelectedCellOfTheUsersWorkbook()
        SettingsStore.AppState.LoadState = "" ' as on a session's first click, which opens the library
        Dim host = ExcelSession(), books = host.Excel.Workbooks.Count + 1
        Assert.Equal("向导:=新版()|加载函数|General", String.Join("|", ClickAnswering("OnFormatButtonClick", "", "")))
        Assert.Equal(books, host.Excel.Workbooks.Count)
        Assert.Equal("=新版()", host.Excel.ActiveSheet.Range("B2").Formula)
    End Sub

    <Fact>
    Public Sub WindowsSetWhatTheyAreAnswered()
        Dim host = ExcelSession()
        Dim loader As New IxtaVex.加载函数
        IxtaVex.mao.LoadResult = "" : IxtaVex.PublicMangeVariable.ifLoadMacro = ""
        loader.Show() : Answer("", "", New List(Of Object))
        Assert.Equal("加载项", IxtaVex.mao.LoadResult)
        Assert.Equal("True", IxtaVex.PublicMangeVariable.ifLoadMacro)
        Assert.True(host.Excel.AddIns("ExcelF").Installed)
        Dim tips As New IxtaVex.SecondaryForm
        tips.Show() : Press(tips, "不再显示")
        Assert.Equal("False", SettingsStore.AppState.ShowSecondaryForm)
        SettingsStore.AppState.ShowSecondaryForm = ""
        IxtaVex.gRmXDc1CmLCBuD4rdh.QZHpoNLbr2KlVpkVIj.KmUhEOmdTl = "插入函数(公式)"
        Dim ask As New IxtaVex.FrmH
        ask.Show() : Answer("", "", New List(Of Object))
        Assert.Equal("插入函数(公式)", IxtaVex.gRmXDc1CmLCBuD4rdh.QZHpoNLbr2KlVpkVIj.EHlhKTfQgs)
        ask = New IxtaVex.FrmH
        ask.Show() : Press(ask, "退出")
        Assert.Equal("", IxtaVex.gRmXDc1CmLCBuD4rdh.QZHpoNLbr2KlVpkVIj.EHlhKTfQgs)
        Dim input As New IxtaVex.InputDialog
        input.Show() : Answer("", "插入其他函数", New List(Of Object))
        Assert.Equal("插入其他函数", SettingsStore.AppState.SelectedFormula)
        For Each choice In {"SQLITE", "其他"}
            Dim macro As New IxtaVex.宏设置
            macro.Show()
            CType(macro.Controls(choice), RadioButton).Checked = True
            CType(macro.Controls("加载宏"), CheckBox).Checked = choice = "SQLITE"
            Press(macro, "确定")
            Assert.Equal(choice, IxtaVex.PublicMangeVariable.dbtype)
            Assert.Equal(CStr(choice = "SQLITE"), IxtaVex.PublicMangeVariable.ifLoadMacro)
        Next
    End Sub
End Class
