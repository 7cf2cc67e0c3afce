''' <summary>
''' Tests the task pane that one ribbon button toggles and that 综合设置 configures. Choose answers 综合设置
''' through Settings. The tests then click the toggle and read the shared CustomTaskPane: its
''' visibility, its dock side, and the workbook and sheet lists on its control. Selecting an item in
''' a list must activate that workbook or sheet. The chosen settings must be written to the registry
''' and shown again when 综合设置 reopens.
''' </summary>
Public Class PaneTests

    Private Shared Function Pane() As Microsoft.Office.Tools.CustomTaskPane
        Return IxtaVex.gRmXDc1CmLCBuD4rdh.QZHpoNLbr2KlVpkVIj.SharedPane()
    End Function

    ''' <summary>Opens 综合设置 from its button and answers it: the pane's side and whether sheets are listed.</summary>
    Private Shared Sub Choose(host As HostSession, side As String, sheets As Boolean)
        Dim f = Settings(host)
        CType(f.Controls(side), RadioButton).Checked = True
        CType(f.Controls("显示工作表"), CheckBox).Checked = sheets
        FunctionButtonTests.Press(f, "确定")
    End Sub

    <Fact>
    Public Sub PaneOpensOnTheChosenSideListsWorkbooksAndActivatesTheSheetClicked()
        Dim host = ExcelSession()
        Dim first = host.Excel.ActiveWorkbook
        first.Worksheets.Add()
        ' The second call adds another new workbook, so the pane has two or more workbooks to list
        ' and first is no longer active.
        ExcelSession()
        Choose(host, "右侧", True)
        host.Click("切换导航窗格")
        Assert.True(Pane().Visible)
        Assert.Equal(Microsoft.Office.Core.MsoCTPDockPosition.msoCTPDockPositionRight, Pane().DockPosition)
        Dim books = CType(Pane().Control.Controls("工作簿"), ListBox)
        Assert.Equal(host.Excel.Workbooks.Cast(Of Excel.Workbook)().Select(Function(w) w.Name), books.Items.Cast(Of String)())
        ' Setting SelectedItem raises the list's selection handling, which must make first the
        ' active workbook.
        books.SelectedItem = first.Name
        Assert.Same(first, host.Excel.ActiveWorkbook)
        Dim sheets = CType(Pane().Control.Controls("工作表"), ListBox)
        ' Worksheets.Add inserts the new sheet before the active one, so Sheet2 is listed ahead of
        ' Sheet1.
        Assert.Equal({"Sheet2", "Sheet1"}, sheets.Items.Cast(Of String)())
        sheets.SelectedItem = "Sheet1"
        Assert.Equal("Sheet1", host.Excel.ActiveSheet.Name)
        host.Click("切换导航窗格")
        Assert.False(Pane().Visible)
        Choose(host, "左侧", False)
        host.Click("切换导航窗格")
        Assert.Equal(Microsoft.Office.Core.MsoCTPDockPosition.msoCTPDockPositionLeft, Pane().DockPosition)
        host.Click("切换导航窗格")
    End Sub

    <Fact>
    Public Sub SettingsAreSavedToTheRegistryAndShownAgain()
        Dim host = ExcelSession()
        Choose(host, "右侧", False)
        Dim key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\HBGK88Area\")
        ' The session value holds comma-separated settings, and the chosen side comes last.
        Assert.EndsWith(",Sheet信息及位置:'右侧'", CStr(key.GetValue("session")))
        Dim f = Settings(host)
        Assert.True(CType(f.Controls("右侧"), RadioButton).Checked)
        Assert.False(CType(f.Controls("显示工作表"), CheckBox).Checked)
    End Sub

    Private Shared Function Settings(host As HostSession) As Form
        host.Click("综合设置")
        Return Shown("综合设置")
    End Function
End Class
