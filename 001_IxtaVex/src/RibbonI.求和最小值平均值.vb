' Three ribbon handlers, one each for sum, minimum and average, run the same sequence and differ
' only in the add-in file and the formulas they use. Each one formats the selection, may show a
' one-time notice with the Function Wizard, and opens a workbook once per session. It then writes
' a formula over A3:A14 into the active cell and opens the Function Wizard on it. If the cell
' afterwards displays the built-in formula as literal text, the handler runs an activation check
' and may show the 加载函数 form. All state they share lives in AppState, so a flag set by one handler
' affects the other two.
Imports Microsoft.Office.Core
Imports System.Windows.Forms
Imports Microsoft.Office.Interop
Imports SettingsStore

Partial Public Class RibbonI
    Inherits Microsoft.Office.Tools.Ribbon.RibbonBase

    Private Sub OnFormulaAssistantClick(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        ' With this in effect, any failing Excel call is skipped and the handler carries on. For
        ' example, when the selection is a chart rather than cells, Intersect fails and the next
        ' step still runs.
        On Error Resume Next
        ' Intersect limits the assignment to selected cells that belong to the active sheet's
        ' Cells.
        Globals.ThisAddIn.Application.Intersect(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.ActiveSheet.Cells).NumberFormatLocal = ""
        If AppState.VersionCode <> "错误" Then
            If AppState.VersionNumber > 15 Then
                ' LastNotice is set to GongGaoAddress before anything else happens, so this block
                ' runs at most once for each new GongGaoAddress value, whichever handler reaches
                ' it first.
                If AppState.LastNotice <> GongGaoAddress Then
                    AppState.LastNotice = GongGaoAddress
                    ' The timer is enabled before Show because the built-in dialog is modal and
                    ' Show does not return until the user closes it.
                    Timer1.Enabled = True
                    Timer1.Interval = 150
                    Globals.ThisAddIn.Application.Dialogs(Excel.XlBuiltInDialog.xlDialogFunctionWizard).Show()
                    Application.DoEvents()
                End If
            End If
        End If
        ' The flag becomes "wei" before Open, so the workbook opens on the first click only.
        If AppState.WendnagaiHaoma <> "wei" Then
            AppState.WendnagaiHaoma = "wei"
            Globals.ThisAddIn.Application.Workbooks.Open(AppDomain.CurrentDomain.BaseDirectory + "李明.xlsx")
        End If

        ' This choice depends only on VersionCode. On the "错误" path, an .XLA add-in is installed
        ' and its custom-named function is written. Otherwise the built-in worksheet function is
        ' used.
        If AppState.VersionCode = "错误" Then
            Globals.ThisAddIn.Application.AddIns.Add("SUMEX.XLA").Installed = True
            Globals.ThisAddIn.Application.ActiveCell.Formula = "=SUM求和(A3:A14)"
        Else
            Globals.ThisAddIn.Application.ActiveCell.Formula = "=SUM(A3:A14)"
        End If

        Globals.ThisAddIn.Application.Dialogs(Excel.XlBuiltInDialog.xlDialogFunctionWizard).Show()


        ' Text returns what the cell displays, not its formula. It equals this string only when
        ' the cell shows the formula literally instead of its computed value.
        If Globals.ThisAddIn.Application.ActiveCell.Text = "=SUM(A3:A14)" Then
            Dim pc As String
            Dim MyCheck1 As New ActivationChecker
            pc = MyCheck1.hong()
            ' When hong returns "weizhuce", the handler ends here and the form is not shown.
            If pc = "weizhuce" Then Exit Sub
            Dim LoadForm As New 加载函数
            LoadForm.Show()
        End If
    End Sub

    Private Sub OnFormulaHelperClick(sender As System.Object, e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        On Error Resume Next
        Globals.ThisAddIn.Application.Intersect(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.ActiveSheet.Cells).NumberFormatLocal = ""
        If AppState.VersionCode <> "错误" Then
            If AppState.VersionNumber > 15 Then
                If AppState.LastNotice <> GongGaoAddress Then
                    AppState.LastNotice = GongGaoAddress
                    Timer1.Enabled = True
                    Timer1.Interval = 150
                    Globals.ThisAddIn.Application.Dialogs(Excel.XlBuiltInDialog.xlDialogFunctionWizard).Show()
                    Application.DoEvents()
                End If
            End If
        End If
        ' WendnagaiHaoma is the same flag the other two handlers test, so the workbook opens only
        ' for the first click on any of the three buttons.
        If AppState.WendnagaiHaoma <> "wei" Then
            AppState.WendnagaiHaoma = "wei"
            Globals.ThisAddIn.Application.Workbooks.Open(AppDomain.CurrentDomain.BaseDirectory + "李明.xlsx")
        End If

        If AppState.VersionCode = "错误" Then
            Globals.ThisAddIn.Application.AddIns.Add("TJyyds.XLA").Installed = True
            Globals.ThisAddIn.Application.ActiveCell.Formula = "=MIN最小值(A3:A14)"
        Else
            Globals.ThisAddIn.Application.ActiveCell.Formula = "=MIN(A3:A14)"
        End If
        Globals.ThisAddIn.Application.Dialogs(Excel.XlBuiltInDialog.xlDialogFunctionWizard).Show()
        If Globals.ThisAddIn.Application.ActiveCell.Text = "=MIN(A3:A14)" Then
            Dim pc As String
            Dim MyCheck1 As New ActivationChecker
            pc = MyCheck1.hong()
            If pc = "weizhuce" Then Exit Sub
            Dim LoadForm As New 加载函数
            LoadForm.Show()
        End If

    End Sub


    Private Sub OnFunctionWizardClick(sender As Object, e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        On Error Resume Next
        Globals.ThisAddIn.Application.Intersect(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.ActiveSheet.Cells).NumberFormatLocal = ""
        If AppState.VersionCode <> "错误" Then
            If AppState.VersionNumber > 15 Then
                If AppState.LastNotice <> GongGaoAddress Then
                    AppState.LastNotice = GongGaoAddress
                    Timer1.Enabled = True
                    Timer1.Interval = 150
                    Globals.ThisAddIn.Application.Dialogs(Excel.XlBuiltInDialog.xlDialogFunctionWizard).Show()
                    Application.DoEvents()
                End If
            End If
        End If
        If AppState.WendnagaiHaoma <> "wei" Then
            AppState.WendnagaiHaoma = "wei"
            Globals.ThisAddIn.Application.Workbooks.Open(AppDomain.CurrentDomain.BaseDirectory + "李明.xlsx")
        End If

        If AppState.VersionCode = "错误" Then
            ' Add registers the add-in by file name, and setting Installed to True loads it so the
            ' custom function in the next line can resolve.
            Globals.ThisAddIn.Application.AddIns.Add("Avhg1.XLA").Installed = True
            Globals.ThisAddIn.Application.ActiveCell.Formula = "=Avhg平均值(A3:A14)"
        Else
            Globals.ThisAddIn.Application.ActiveCell.Formula = "=AVERAGE(A3:A14)"
        End If

        Globals.ThisAddIn.Application.Dialogs(Excel.XlBuiltInDialog.xlDialogFunctionWizard).Show()
        ' As in the sum and minimum handlers, the check compares the displayed text with the
        ' built-in AVERAGE form only, so the "错误" path's custom formula never matches unless the
        ' wizard replaced it.
        If Globals.ThisAddIn.Application.ActiveCell.Text = "=AVERAGE(A3:A14)" Then
            Dim pc As String
            Dim MyCheck1 As New ActivationChecker
            pc = MyCheck1.hong()
            If pc = "weizhuce" Then Exit Sub
            Dim LoadForm As New 加载函数
            LoadForm.Show()
        End If

    End Sub

End Class
