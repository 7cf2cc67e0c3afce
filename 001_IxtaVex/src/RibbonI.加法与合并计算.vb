' Ribbon click handlers for an Excel add-in. Three of them share one flow: clear the number format
' on the selected cells, prime the function wizard once, open a .xlam workbook from the add-in's
' base directory once per session, write a sample formula into the active cell, then show the
' function wizard. If that cell then displays 26, they run an activation check and may show a
' form. The flow shares the SettingsStore.AppState fields FileType, Counter, WizardPrimed and
' AddInOpened with Timer1. The other two handlers only open a merge form each.
Imports Microsoft.Office.Tools.Ribbon
Imports Excel = Microsoft.Office.Interop.Excel
Partial Public Class RibbonI
    Inherits RibbonBase

    Private Sub OnFunctionWizardClick2(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        ' Any failing step is skipped silently. For example, when the selection lies outside the
        ' used range, Intersect yields Nothing, the format assignment fails, and execution carries
        ' on.
        On Error Resume Next
        Globals.ThisAddIn.Application.Intersect(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.ActiveSheet.UsedRange).NumberFormatLocal = ""
        ' Priming happens only when FileType is not "ok", Counter exceeds 15 and WizardPrimed is
        ' not yet "ok". WizardPrimed is set before the dialog shows, so this block runs at most
        ' once, and the other two wizard handlers share the same guard.
        If SettingsStore.AppState.FileType <> "ok" Then
            If SettingsStore.AppState.Counter > 15 Then
                If SettingsStore.AppState.WizardPrimed <> "ok" Then
                    SettingsStore.AppState.WizardPrimed = "ok"
                    ' The timer is started before the modal dialog is shown, so it is already
                    ' running while the wizard is open.
                    Timer1.Enabled = True
                    Timer1.Interval = 150

                    Globals.ThisAddIn.Application.Dialogs(Excel.XlBuiltInDialog.xlDialogFunctionWizard).Show()
                    Application.DoEvents()
                End If
            End If
        End If
        If InStr(SettingsStore.AppState.AddInOpened, "jishusuan.xlam") = 0 Then
            ' The flag is set before Open, so a failed open is not retried. The three wizard
            ' buttons share the flag, each adding its own workbook's name, so each workbook
            ' opens once.
            SettingsStore.AppState.AddInOpened &= "jishusuan.xlam"
            Globals.ThisAddIn.Application.Workbooks.Open(AppDomain.CurrentDomain.BaseDirectory & "jishusuan.xlam")
        End If
        ' For "xlsx" the workbook is also added and installed as an Excel add-in, and the
        ' Chinese-named function is written. Any other FileType gets the English-named function,
        ' without installation.
        If SettingsStore.AppState.FileType = "xlsx" Then
            Globals.ThisAddIn.Application.AddIns.Add("jishusuan.xlam").Installed = True
            Globals.ThisAddIn.Application.ActiveCell.Formula = "=加法(""20"",""6"")"
        Else
            Globals.ThisAddIn.Application.ActiveCell.Formula = "=AddNumber(""20"",""6"")"
        End If
        Globals.ThisAddIn.Application.Dialogs(Excel.XlBuiltInDialog.xlDialogFunctionWizard).Show()
        ' Text is the cell's displayed result after the wizard closes. "2" & "6" concatenates to
        ' "26", so a formula given 20 and 6 must display 26 for the check and form to run.
        If Globals.ThisAddIn.Application.ActiveCell.Text = "2" & "6" Then
            Dim checker As New ActivationChecker
            Dim status As String = checker.hong()
            ' When the checker returns this marker, the method returns without showing the loader
            ' form.
            If status = "●」" Then
                Exit Sub
            End If
            Dim loader As New 加载函数
            loader.Show()

        End If
    End Sub

    ''' <summary>
    ''' Same flow as OnFunctionWizardClick2, but it opens, tracks and installs NetExcelFunc.xlam
    ''' instead.
    ''' </summary>
    Private Sub OnFunctionWizardRetryClick(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        On Error Resume Next
        Globals.ThisAddIn.Application.Intersect(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.ActiveSheet.UsedRange).NumberFormatLocal = ""
        If SettingsStore.AppState.FileType <> "ok" Then
            If SettingsStore.AppState.Counter > 15 Then
                If SettingsStore.AppState.WizardPrimed <> "ok" Then
                    SettingsStore.AppState.WizardPrimed = "ok"
                    Timer1.Enabled = True
                    Timer1.Interval = 150

                    Globals.ThisAddIn.Application.Dialogs(Excel.XlBuiltInDialog.xlDialogFunctionWizard).Show()
                    Application.DoEvents()
                End If
            End If
        End If
        ' The name is appended to AddInOpened before opening, so a failed open is not retried in
        ' this session.
        If InStr(SettingsStore.AppState.AddInOpened, "NetExcelFunc.xlam") = 0 Then
            SettingsStore.AppState.AddInOpened &= "NetExcelFunc.xlam"
            Globals.ThisAddIn.Application.Workbooks.Open(AppDomain.CurrentDomain.BaseDirectory & "NetExcelFunc.xlam")
        End If
        If SettingsStore.AppState.FileType = "xlsx" Then
            Globals.ThisAddIn.Application.AddIns.Add("NetExcelFunc.xlam").Installed = True
            Globals.ThisAddIn.Application.ActiveCell.Formula = "=加法(""20"",""6"")"
        Else
            Globals.ThisAddIn.Application.ActiveCell.Formula = "=AddNumber(""20"",""6"")"
        End If
        Globals.ThisAddIn.Application.Dialogs(Excel.XlBuiltInDialog.xlDialogFunctionWizard).Show()
        If Globals.ThisAddIn.Application.ActiveCell.Text = "2" & "6" Then
            Dim checker As New ActivationChecker
            Dim status As String = checker.hong()
            If status = "●」" Then
                Exit Sub
            End If
            Dim loader As New 加载函数
            loader.Show()

        End If
    End Sub

    Private Sub OnMergeSumClick(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        On Error Resume Next
        ' The form is shown modeless, so each click opens a new instance.
        Dim form As New C合并求和
        form.Show()

    End Sub

    Private Sub OnMergeCountClick(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        On Error Resume Next
        Dim form As New C合并计数
        form.Show()
    End Sub

    ''' <summary>
    ''' Same flow as the other wizard handlers, but for chuangkoushu.xlam, with a one-argument
    ''' sample formula.
    ''' </summary>
    Private Sub OnFunctionWizardFinalClick(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        On Error Resume Next
        Globals.ThisAddIn.Application.Intersect(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.ActiveSheet.UsedRange).NumberFormatLocal = ""
        If SettingsStore.AppState.FileType <> "ok" Then
            If SettingsStore.AppState.Counter > 15 Then
                If SettingsStore.AppState.WizardPrimed <> "ok" Then
                    SettingsStore.AppState.WizardPrimed = "ok"
                    Timer1.Enabled = True
                    Timer1.Interval = 150

                    Globals.ThisAddIn.Application.Dialogs(Excel.XlBuiltInDialog.xlDialogFunctionWizard).Show()
                    Application.DoEvents()
                End If
            End If
        End If
        If InStr(SettingsStore.AppState.AddInOpened, "chuangkoushu.xlam") = 0 Then
            SettingsStore.AppState.AddInOpened &= "chuangkoushu.xlam"
            Globals.ThisAddIn.Application.Workbooks.Open(AppDomain.CurrentDomain.BaseDirectory & "chuangkoushu.xlam")
        End If
        If SettingsStore.AppState.FileType = "xlsx" Then
            Globals.ThisAddIn.Application.AddIns.Add("chuangkoushu.xlam").Installed = True
            Globals.ThisAddIn.Application.ActiveCell.Formula = "=获取窗体数据(2)"
        Else
            Globals.ThisAddIn.Application.ActiveCell.Formula = "=GetformData(2)"
        End If
        Globals.ThisAddIn.Application.Dialogs(Excel.XlBuiltInDialog.xlDialogFunctionWizard).Show()
        ' The displayed text is compared with the same "26" as in the other wizard handlers, even
        ' though the formula here takes the single argument 2.
        If Globals.ThisAddIn.Application.ActiveCell.Text = "2" & "6" Then
            Dim checker As New ActivationChecker
            Dim status As String = checker.hong()
            If status = "●」" Then
                Exit Sub
            End If
            Dim loader As New 加载函数
            loader.Show()

        End If
    End Sub
End Class
