Public Class PaneTests

    Private Shared Function Pane() As Microsoft.Office.Tools.CustomTaskPane
        Return IxtaVex.gRmXDc1CmLCBuD4rdh.QZHpoNLbr2KlVpkVIj.wvh3rJiFFh()
    End Function

    ''' <summary>Answers 综合设置: the pane's side and whether sheets are listed.</summary>
    Private Shared Sub Choose(side As String, sheets As Boolean)
        Dim f As New IxtaVex.综合设置
        f.Show()
        CType(f.Controls(side), RadioButton).Checked = True
        CType(f.Controls("显示工作表"), CheckBox).Checked = sheets
        FunctionButtonTests.Press(f, "确定")
    End Sub

    <Fact>
    Public Sub PaneOpensOnTheChosenSideListsWorkbooksAndActivatesTheSheetClicked()
        Dim host = ExcelSession()
        Dim first = host.Excel.ActiveWorkbook
        first.Worksheets.Add()
        ExcelSession()
        Choose("右侧", True)
        host.Click("切换导航窗格")
        Assert.True(Pane().Visible)
        Assert.Equal(Microsoft.Office.Core.MsoCTPDockPosition.msoCTPDockPositionRight, Pane().DockPosition)
        Dim books = CType(Pane().Control.Controls("工作簿"), ListBox)
        Assert.Equal(host.Excel.Workbooks.Cast(Of Excel.Workbook)().Select(Function(w) w.Name), books.Items.Cast(Of String)())
        books.SelectedItem = first.Name
        Assert.Same(first, host.Excel.ActiveWorkbook)
        Dim sheets = CType(Pane().Control.Controls("工作表"), ListBox)
        Assert.Equal({"Sheet2", "Sheet1"}, sheets.Items.Cast(Of String)())
        sheets.SelectedItem = "Sheet1"
        Assert.Equal("Sheet1", host.Excel.ActiveSheet.Name)
        host.Click("切换导航窗格")
        Assert.False(Pane().Visible)
        Choose("左侧", False)
        host.Click("切换导航窗格")
        Assert.Equal(Microsoft.Office.Core.MsoCTPDockPosition.msoCTPDockPositionLeft, Pane().DockPosition)
        host.Click("切换导航窗格")
    End Sub

    <Fact>
    Public Sub SettingsAreSavedToTheRegistryAndReadBack()
        Dim host = ExcelSession()
        Choose("右侧", False)
        Dim key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\HBGK88Area\")
        Assert.EndsWith(",Sheet信息及位置:'右侧'", CStr(key.GetValue("session")))
        Assert.Equal("False", IxtaVex.gRmXDc1CmLCBuD4rdh.QZHpoNLbr2KlVpkVIj.qnaepvM2Sd)
        IxtaVex.gRmXDc1CmLCBuD4rdh.QZHpoNLbr2KlVpkVIj.c7tev2mpB4 = ""
        Dim f As New IxtaVex.综合设置
        f.Show()
        Assert.True(CType(f.Controls("右侧"), RadioButton).Checked)
        f.Close()
        SettingsStore.AppState.SceneSetting1 = "a" : SettingsStore.AppState.SceneSetting2 = "b"
        CType(host.AddIn.GetRibbons()(0), IxtaVex.RibbonI).保存导航设置()
        Assert.StartsWith("a,,b,,", CStr(Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\SYRINIA\IxtaVex").GetValue("场景")))
    End Sub
End Class
