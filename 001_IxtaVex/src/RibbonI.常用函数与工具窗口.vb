' Ribbon button handlers for inserting formulas and opening tool windows, plus a routine that
' saves scene settings to the registry. Both formula handlers run the same sequence: clear the
' number format on the used part of the selection, show Excel's Function Wizard once per category
' switch, open a catalogue workbook once, run the modal InputDialog, then write a formula into the
' active cell and show the wizard for it. Shared AppState strings carry the choices between calls.
' Every handler uses On Error Resume Next, so a failing step is skipped and the next one still
' runs.
Imports SettingsStore

Partial Public Class RibbonI
    Inherits Microsoft.Office.Tools.Ribbon.RibbonBase

    Private Sub OnFormulaWizardClick(ByVal sender As Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        On Error Resume Next
        ' Intersecting with UsedRange confines the change to filled cells. If the selection lies
        ' outside the used range, Intersect returns Nothing and the resulting error is skipped.
        Globals.ThisAddIn.Application.Intersect(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.ActiveSheet.UsedRange).NumberFormatLocal = ""
        ' SelectedFormula still holds the previous dialog's result here, because InputDialog sets
        ' it only later in this handler.
        If AppState.SelectedFormula <> "插入函数" And AppState.OfficeVersion > 15 Then
            If AppState.WizardCategory <> "常用" Then
                AppState.WizardCategory = "常用"
                ' The timer is started before the blocking Show call so it can fire while the
                ' wizard is open.
                FunctionWizardTimer.Enabled = True
                FunctionWizardTimer.Interval = 150
                Globals.ThisAddIn.Application.Dialogs(Microsoft.Office.Interop.Excel.XlBuiltInDialog.xlDialogFunctionWizard).Show()
                System.Windows.Forms.Application.DoEvents()
            End If
        End If
        ' After the first open, CatalogState stays "hold", so later clicks do not reopen the
        ' catalogue workbook.
        If AppState.CatalogState <> "hold" Then
            AppState.CatalogState = "hold"
            Globals.ThisAddIn.Application.Workbooks.Open(AppDomain.CurrentDomain.BaseDirectory & "/常用函数/常用函数目录.xls")
        End If
        If AppState.SecondaryFormState = "" Then
            ' This is a string comparison, so only the exact text "False" suppresses the form.
            If AppState.ShowSecondaryForm <> "False" Then
                Dim fdf As New SecondaryForm
                fdf.Show()
            End If
        End If
        AppState.CategoryFilter = "常用"
        Dim faf As New InputDialog
        ' ShowDialog is modal, so SelectedFormula is read only after the user closes InputDialog.
        faf.ShowDialog()
        If AppState.SelectedFormula = "插入函数" Then
            ' The add-in is registered and loaded before the formula is written, so syrinia_RUN
            ' can resolve.
            Globals.ThisAddIn.Application.AddIns.Add("SYRINIAAddIn.xla").Installed = True
            Globals.ThisAddIn.Application.ActiveCell.Formula = "=syrinia_RUN()"
        Else
            Globals.ThisAddIn.Application.ActiveCell.Formula = "<unreadable>"
        End If
        ' The wizard is opened again, after the formula has been written into the active cell.
        Globals.ThisAddIn.Application.Dialogs(Microsoft.Office.Interop.Excel.XlBuiltInDialog.xlDialogFunctionWizard).Show()
        ' The 加载函数 form opens only when the cell shows "#NAME?" and ActivationChecker.hong returns
        ' a non-empty string.
        If Globals.ThisAddIn.Application.ActiveCell.Text = "#NAME?" Then
            Dim bf As New ActivationChecker
            Dim hf As String = bf.hong
            If hf = "" Then : Exit Sub : End If
            Dim ahf As New 加载函数
            ahf.Show()
        End If
    End Sub

    Private Sub OnFormulaWizardAltClick(ByVal sender As Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        On Error Resume Next
        Globals.ThisAddIn.Application.Intersect(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.ActiveSheet.UsedRange).NumberFormatLocal = ""
        ' This mirrors OnFormulaWizardClick but uses the "全部" category, 总目录.xls, an empty
        ' CategoryFilter and the "插入其他函数" choice.
        If AppState.SelectedFormula <> "插入其他函数" Then
            If AppState.OfficeVersion > 15 Then
                If AppState.WizardCategory <> "全部" Then
                    AppState.WizardCategory = "全部"
                    FunctionWizardTimer.Enabled = True
                    FunctionWizardTimer.Interval = 150
                    Globals.ThisAddIn.Application.Dialogs(Microsoft.Office.Interop.Excel.XlBuiltInDialog.xlDialogFunctionWizard).Show()
                    System.Windows.Forms.Application.DoEvents()
                End If
            End If
        End If
        If AppState.CatalogState <> "hold" Then
            AppState.CatalogState = "hold"
            Globals.ThisAddIn.Application.Workbooks.Open(AppDomain.CurrentDomain.BaseDirectory & "/常用函数/总目录.xls")
        End If
        If AppState.SecondaryFormState = "" Then
            If AppState.ShowSecondaryForm <> "False" Then
                Dim fdf As New SecondaryForm
                fdf.Show()
            End If
        End If
        AppState.CategoryFilter = ""
        Dim faf As New InputDialog
        faf.ShowDialog()
        If AppState.SelectedFormula = "插入其他函数" Then
            Globals.ThisAddIn.Application.AddIns.Add("SYRINIAAddIn.xla").Installed = True
            Globals.ThisAddIn.Application.ActiveCell.Formula = "=syrinia_基本初等函数()"
        Else
            Globals.ThisAddIn.Application.ActiveCell.Formula = "<unreadable>"
        End If
        Globals.ThisAddIn.Application.Dialogs(Microsoft.Office.Interop.Excel.XlBuiltInDialog.xlDialogFunctionWizard).Show()
        If Globals.ThisAddIn.Application.ActiveCell.Text = "#NAME?" Then
            Dim bf As New ActivationChecker
            Dim hf As String = bf.hong
            If hf = "" Then : Exit Sub : End If
            Dim ahf As New 加载函数
            ahf.Show()
        End If

    End Sub


    Private Sub OnScreenBrushClick(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        On Error Resume Next
        ' Each click creates and shows a new non-modal instance, so repeated clicks open
        ' additional windows.
        Dim SB As New 屏幕画笔
        SB.Show()
    End Sub

    Private Sub OnQuickEntryClick(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        On Error Resume Next
        Dim QR As New 快速录入
        QR.Show()
    End Sub

    Private Sub OnSettingsClick(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        On Error Resume Next
        Dim SE As New 综合设置
        SE.Show()
    End Sub

    Private Sub OnRecommendedToolsClick(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        On Error Resume Next
        Dim rtle As New 推荐工具
        rtle.Show()
    End Sub

    Private Sub OnCleanupClick(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        On Error Resume Next
        Dim ClearS As New 清理
        ClearS.Show()
    End Sub
    Public Sub 保存导航设置()
        On Error Resume Next
        Dim regKey As Microsoft.Win32.RegistryKey
        Dim xuan As String
        regKey = My.Computer.Registry.CurrentUser
        Dim subKey As Microsoft.Win32.RegistryKey
        ' The key is opened writable and is created only if it is missing.
        subKey = regKey.OpenSubKey("Software\SYRINIA\IxtaVex", True)
        If subKey Is Nothing Then
            subKey = regKey.CreateSubKey("Software\SYRINIA\IxtaVex")
        End If
        ' With settings a, b, c, d and e, the stored value is "a,,b,,c,,d,e": the first four are
        ' joined by double commas and the last by a single comma.
        xuan = AppState.SceneSetting1 & "," & "," & AppState.SceneSetting2 & "," & "," & AppState.SceneSetting3 & "," & "," & AppState.SceneSetting4 & "," & AppState.SceneSetting5
        subKey.SetValue("场景", xuan)
        subKey.Close()
    End Sub
End Class
