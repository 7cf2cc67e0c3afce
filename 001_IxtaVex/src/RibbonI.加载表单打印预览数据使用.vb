' Three ribbon click handlers run the same steps for three worksheet functions, differing only in
' label, HTML page and formula text. Each writes a formula into the active cell, opens Excel's
' Function Arguments dialog on it, and then shows a 加载函数 form when the cell's displayed text
' equals the handler's label. They share state through SettingsStore.AppState: time keeps the
' label of the last handler that took the early dialog path, and ver lets only the first handler
' run open its HTML page.
Imports Microsoft.Office.Tools.Ribbon

Partial Public Class RibbonI
    Inherits RibbonBase

    ''' <summary>
    ''' Handles 加载表单; the other two handlers copy these steps with their own strings, so a change
    ''' here usually belongs in all three.
    ''' </summary>
    Private Sub OnWizardButtonClick(ByVal b As Object, ByVal c As RibbonControlEventArgs)
        ' Failing steps are skipped, so a failed add-in install still lets the formula and dialog
        ' steps run.
        On Error Resume Next
        ' Intersect limits the change to selected cells on the active sheet; a non-range selection
        ' makes this fail, and the handler carries on.
        Globals.ThisAddIn.Application.Intersect(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.ActiveSheet.Cells).NumberFormatLocal = ""
        If SettingsStore.AppState.Version <> "1" Then
            If SettingsStore.AppState.daytime > 15 Then
                ' Pressing 新录入 twice skips this block the second time, because time already holds
                ' that label; pressing 打印预览 in between runs it again.
                If SettingsStore.AppState.time <> "新录入" Then
                    SettingsStore.AppState.time = "新录入"
                    ' The timer is enabled before the modal dialog; DoEvents afterwards lets
                    ' queued messages, timer ticks included, be handled.
                    tmrLoadFun.Enabled = True
                    tmrLoadFun.Interval = 150
                    Globals.ThisAddIn.Application.Dialogs(Microsoft.Office.Interop.Excel.XlBuiltInDialog.xlDialogFunctionWizard).Show()
                    System.Windows.Forms.Application.DoEvents()
                End If
            End If
        End If

        ' Once any of the three handlers sets ver to 0.9, none of them opens its page again.
        If SettingsStore.AppState.ver <> "0.9" Then
            SettingsStore.AppState.ver = "0.9"
            Globals.ThisAddIn.Application.Workbooks.Open(System.AppDomain.CurrentDomain.BaseDirectory & "Inc\加载函数.html")
        End If
        ' With Version "1" the prefixed function is used, and the "IxtaVex" add-in is installed
        ' first so that name can resolve.
        If SettingsStore.AppState.Version = "1" Then
            Globals.ThisAddIn.Application.AddIns.Add("IxtaVex").Installed = True
            Globals.ThisAddIn.Application.ActiveCell.Formula = "=IxtaVex加载表单()"
        Else
            Globals.ThisAddIn.Application.ActiveCell.Formula = "=加载文件()"
        End If
        ' The formula is already in the cell, so the dialog opens on that function, and the cell
        ' is read only after the dialog closes.
        Globals.ThisAddIn.Application.Dialogs(Microsoft.Office.Interop.Excel.XlBuiltInDialog.xlDialogFunctionWizard).Show()

        ' A cancelled dialog or any other displayed result skips the form.
        If Globals.ThisAddIn.Application.ActiveCell.Text = "加载表单" Then
            Dim tt As New ActivationChecker
            Dim ty As String = tt.hong()
            ' A hong() result of "1" ends the handler before the form is created.
            If ty = "1" Then
                Exit Sub
            End If
            Dim jg As New 加载函数
            jg.Show()
        End If
    End Sub
    ''' <summary>
    ''' Same steps for 打印预览, opening 批量打印.html.
    ''' </summary>
    Private Sub OnWizardButtonClickSecond(ByVal b As Object, ByVal c As RibbonControlEventArgs)
        On Error Resume Next
        Globals.ThisAddIn.Application.Intersect(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.ActiveSheet.Cells).NumberFormatLocal = ""
        If SettingsStore.AppState.Version <> "1" Then
            If SettingsStore.AppState.daytime > 15 Then
                If SettingsStore.AppState.time <> "打印预览" Then
                    SettingsStore.AppState.time = "打印预览"
                    tmrLoadFun.Enabled = True
                    tmrLoadFun.Interval = 150
                    Globals.ThisAddIn.Application.Dialogs(Microsoft.Office.Interop.Excel.XlBuiltInDialog.xlDialogFunctionWizard).Show()
                    System.Windows.Forms.Application.DoEvents()
                End If
            End If
        End If

        If SettingsStore.AppState.ver <> "0.9" Then
            SettingsStore.AppState.ver = "0.9"
            Globals.ThisAddIn.Application.Workbooks.Open(System.AppDomain.CurrentDomain.BaseDirectory & "Inc\批量打印.html")
        End If
        If SettingsStore.AppState.Version = "1" Then
            Globals.ThisAddIn.Application.AddIns.Add("IxtaVex").Installed = True
            Globals.ThisAddIn.Application.ActiveCell.Formula = "=IxtaVex打印预览()"
        Else
            Globals.ThisAddIn.Application.ActiveCell.Formula = "=批量打印()"
        End If
        Globals.ThisAddIn.Application.Dialogs(Microsoft.Office.Interop.Excel.XlBuiltInDialog.xlDialogFunctionWizard).Show()

        ' The text is checked against 打印预览, but the form shown is still 加载函数.
        If Globals.ThisAddIn.Application.ActiveCell.Text = "打印预览" Then
            Dim tt As New ActivationChecker
            Dim ty As String = tt.hong()
            If ty = "1" Then
                Exit Sub
            End If
            Dim jg As New 加载函数
            jg.Show()
        End If
    End Sub
    ''' <summary>
    ''' Same steps for 数据使用; only the label, page and formula differ.
    ''' </summary>
    Private Sub OnWizardButtonClickThird(ByVal b As Object, ByVal c As RibbonControlEventArgs)
        On Error Resume Next
        Globals.ThisAddIn.Application.Intersect(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.ActiveSheet.Cells).NumberFormatLocal = ""
        If SettingsStore.AppState.Version <> "1" Then
            If SettingsStore.AppState.daytime > 15 Then
                If SettingsStore.AppState.time <> "数据使用" Then
                    SettingsStore.AppState.time = "数据使用"
                    tmrLoadFun.Enabled = True
                    tmrLoadFun.Interval = 150
                    Globals.ThisAddIn.Application.Dialogs(Microsoft.Office.Interop.Excel.XlBuiltInDialog.xlDialogFunctionWizard).Show()
                    System.Windows.Forms.Application.DoEvents()
                End If
            End If
        End If

        If SettingsStore.AppState.ver <> "0.9" Then
            SettingsStore.AppState.ver = "0.9"
            Globals.ThisAddIn.Application.Workbooks.Open(System.AppDomain.CurrentDomain.BaseDirectory & "Inc\数据使用.html")
        End If
        If SettingsStore.AppState.Version = "1" Then
            Globals.ThisAddIn.Application.AddIns.Add("IxtaVex").Installed = True
            Globals.ThisAddIn.Application.ActiveCell.Formula = "=IxtaVex数据使用()"
        Else
            Globals.ThisAddIn.Application.ActiveCell.Formula = "=数据使用()"
        End If
        Globals.ThisAddIn.Application.Dialogs(Microsoft.Office.Interop.Excel.XlBuiltInDialog.xlDialogFunctionWizard).Show()

        ' As before, the text must equal 数据使用 exactly and hong() must not return "1" for the form
        ' to appear.
        If Globals.ThisAddIn.Application.ActiveCell.Text = "数据使用" Then
            Dim tt As New ActivationChecker
            Dim ty As String = tt.hong()
            If ty = "1" Then
                Exit Sub
            End If
            Dim jg As New 加载函数
            jg.Show()
        End If
    End Sub
End Class
