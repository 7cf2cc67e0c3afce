' Three ribbon buttons each put a sample call to a workbook-defined function into the active cell
' and show Excel's Function Wizard for it. All three share SettingsStore.AppState. flag records
' which button last opened 浩辰MTexcel加载工具.xlam, so a repeated click skips reopening it. flag_name
' decides whether the add-in is installed and which sample formula is written. flag_result and
' flagging guard an earlier wizard pass started together with MTWizardTimer. After the wizard
' closes, the cell's text is checked and, unless ActivationChecker.hong returns "unavailable", the
' 加载函数 form opens.
Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class RibbonI
    Inherits Microsoft.Office.Tools.Ribbon.RibbonBase

    Private Sub OnFormulaButton1Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) '插入函数
        ' Every later call is unguarded, so any failing step is skipped and the handler carries on
        ' to the next one instead of stopping.
        On Error Resume Next
        ' Intersect limits the change to cells of the active sheet; if the selection is not such a
        ' range, the call fails and is skipped.
        Globals.ThisAddIn.Application.Intersect(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.ActiveSheet.Cells).NumberFormatLocal = ""
        If SettingsStore.AppState.flag_name <> "插入函数" Then
            ' The early wizard pass runs only when this button is not the one named in flag_name
            ' and the counter is above 15.
            If SettingsStore.AppState.flagging > 15 Then
                If SettingsStore.AppState.flag_result <> "正在打开浩辰MTexcel加载工具" Then
                    ' flag_result is set before the wizard opens, so a repeat click does not
                    ' restart MTWizardTimer or show the wizard twice.
                    SettingsStore.AppState.flag_result = "正在打开浩辰MTexcel加载工具"
                    ' The timer is enabled before the modal wizard opens, so it is already running
                    ' while Show blocks.
                    MTWizardTimer.Enabled = True
                    MTWizardTimer.Interval = 150
                    Globals.ThisAddIn.Application.Dialogs(Excel.XlBuiltInDialog.xlDialogFunctionWizard).Show()
                    ' Pending window messages are processed before the handler moves on to open
                    ' the workbook.
                    System.Windows.Forms.Application.DoEvents()
                End If
            End If
        End If
        ' This handler stores "main" rather than its own name, so switching from another button
        ' sets flag and reopens the workbook, while a second click here does not.
        If SettingsStore.AppState.flag <> "main" Then
            SettingsStore.AppState.flag = "main"
            Globals.ThisAddIn.Application.Workbooks.Open(AppDomain.CurrentDomain.BaseDirectory & "\浩辰MTexcel加载工具.xlam")
        End If
        If SettingsStore.AppState.flag_name = "插入函数" Then
            ' When this button is the one in flag_name, the workbook is registered and installed
            ' as an add-in before the sample formula is written.
            Globals.ThisAddIn.Application.AddIns.Add(Filename:="浩辰MTexcel加载工具.xlam").Installed = True
            Globals.ThisAddIn.Application.ActiveCell.Formula = "=hbgpxpz(dideng,mode,value)"
        Else
            Globals.ThisAddIn.Application.ActiveCell.Formula = "=hbgpxpz(一等,类型,数量)"
        End If
        ' The wizard opens on the formula just written to the active cell.
        Globals.ThisAddIn.Application.Dialogs(Excel.XlBuiltInDialog.xlDialogFunctionWizard).Show()
        ' The form is offered only when the cell's displayed text equals the sample formula string
        ' written in the Else branch.
        If Globals.ThisAddIn.Application.ActiveCell.Text = "=hbgpxpz(一等,类型,数量)" Then
            Dim mchk As New ActivationChecker
            ' Only the exact result "unavailable" suppresses the form; any other value shows it.
            Dim avi = mchk.hong()
            If avi = "unavailable" Then
            Else
                Dim vba_help_form As New 加载函数
                vba_help_form.Show()
            End If
        End If

    End Sub

    Private Sub OnFormulaButton2Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) '自定义函数
        On Error Resume Next
        Globals.ThisAddIn.Application.Intersect(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.ActiveSheet.Cells).NumberFormatLocal = ""
        If SettingsStore.AppState.flag_name <> "自定义函数" Then
            If SettingsStore.AppState.flagging > 15 Then
                If SettingsStore.AppState.flag_result <> "正在打开浩辰MTexcel加载工具" Then
                    SettingsStore.AppState.flag_result = "正在打开浩辰MTexcel加载工具"
                    MTWizardTimer.Enabled = True
                    MTWizardTimer.Interval = 150
                    Globals.ThisAddIn.Application.Dialogs(Excel.XlBuiltInDialog.xlDialogFunctionWizard).Show()
                    System.Windows.Forms.Application.DoEvents()
                End If
            End If
        End If
        ' Here flag takes the button's own name, so only a click from a different button reopens
        ' the workbook.
        If SettingsStore.AppState.flag <> "自定义函数" Then
            SettingsStore.AppState.flag = "自定义函数"
            Globals.ThisAddIn.Application.Workbooks.Open(AppDomain.CurrentDomain.BaseDirectory & "\浩辰MTexcel加载工具.xlam")
        End If
        ' Both branches write the same formula, so flag_name only decides whether the add-in is
        ' installed first.
        If SettingsStore.AppState.flag_name = "自定义函数" Then
            Globals.ThisAddIn.Application.AddIns.Add(Filename:="浩辰MTexcel加载工具.xlam").Installed = True
            Globals.ThisAddIn.Application.ActiveCell.Formula = "=wbzi(1,2,3)"
        Else
            Globals.ThisAddIn.Application.ActiveCell.Formula = "=wbzi(1,2,3)"
        End If
        Globals.ThisAddIn.Application.Dialogs(Excel.XlBuiltInDialog.xlDialogFunctionWizard).Show()
        If Globals.ThisAddIn.Application.ActiveCell.Text = "=wbzi(1,2,3)" Then
            Dim mchk As New ActivationChecker
            Dim avi = mchk.hong()
            If avi = "unavailable" Then
            Else
                Dim vba_help_form As New 加载函数
                vba_help_form.Show()
            End If
        End If

    End Sub

    Private Sub OnFormulaButton3Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) '头脑奥数
        On Error Resume Next
        Globals.ThisAddIn.Application.Intersect(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.ActiveSheet.Cells).NumberFormatLocal = ""
        If SettingsStore.AppState.flag_name <> "头脑奥数" Then
            If SettingsStore.AppState.flagging > 15 Then
                If SettingsStore.AppState.flag_result <> "正在打开浩辰MTexcel加载工具" Then
                    SettingsStore.AppState.flag_result = "正在打开浩辰MTexcel加载工具"
                    MTWizardTimer.Enabled = True
                    MTWizardTimer.Interval = 150
                    Globals.ThisAddIn.Application.Dialogs(Excel.XlBuiltInDialog.xlDialogFunctionWizard).Show()
                    System.Windows.Forms.Application.DoEvents()
                End If
            End If
        End If
        If SettingsStore.AppState.flag <> "头脑奥数" Then
            SettingsStore.AppState.flag = "头脑奥数"
            Globals.ThisAddIn.Application.Workbooks.Open(AppDomain.CurrentDomain.BaseDirectory & "\浩辰MTexcel加载工具.xlam")
        End If
        ' The two branches write different formulas, and the check after the wizard compares
        ' against the Else formula, so the form is reached only from that path.
        If SettingsStore.AppState.flag_name = "头脑奥数" Then
            Globals.ThisAddIn.Application.AddIns.Add(Filename:="浩辰MTexcel加载工具.xlam").Installed = True
            Globals.ThisAddIn.Application.ActiveCell.Formula = "=qioHemToFactorial(1,2,3)"
        Else
            Globals.ThisAddIn.Application.ActiveCell.Formula = "=htno(1,2,3)"
        End If
        Globals.ThisAddIn.Application.Dialogs(Excel.XlBuiltInDialog.xlDialogFunctionWizard).Show()
        If Globals.ThisAddIn.Application.ActiveCell.Text = "=htno(1,2,3)" Then
            Dim mchk As New ActivationChecker
            Dim avi = mchk.hong()
            If avi = "unavailable" Then
            Else
                Dim vba_help_form As New 加载函数
                vba_help_form.Show()
            End If
        End If

    End Sub

End Class
