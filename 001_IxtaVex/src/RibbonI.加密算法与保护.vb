' Two ribbon handlers write a formula into the active cell and then show Excel's function wizard.
' First they clear the number format where the selection overlaps the used range. On Excel
' versions above 15, the wizard may also be shown once early while Timer1 starts. Each handler
' opens a named workbook from the add-in's base directory. The formula chosen depends on whether
' AppState.SheetName is "函数". If the cell then shows #VALUE!, ActivationChecker decides whether
' the 加载函数 form opens. A third handler only shows the 保护单元格区域 form.
Imports Microsoft.Office.Tools.Ribbon
Imports Microsoft.Office.Interop.Excel
Imports SettingsStore

Partial Public Class RibbonI
    Inherits RibbonBase

    Private Sub OnInsertFunctionClick(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)


        ' With On Error Resume Next, a failing step is skipped and the handler carries on. For
        ' example, Intersect returns Nothing when the selection lies outside the used range.
        On Error Resume Next
        Globals.ThisAddIn.Application.Intersect(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.ActiveSheet.UsedRange).NumberFormatLocal = ""
        If AppState.SheetName <> "函数" Then
            If AppState.CurrVer > 15 Then
                ' EndVarJ acts as a once-only flag. Once it holds "结束", later clicks of either
                ' button skip the early wizard and the timer start.
                If AppState.EndVarJ <> "结束" Then
                    AppState.EndVarJ = "结束"
                    Timer1.Enabled = True
                    Timer1.Interval = 150
                    Globals.ThisAddIn.Application.Dialogs(XlBuiltInDialog.xlDialogFunctionWizard).Show()
                    System.Windows.Forms.Application.DoEvents()
                End If
            End If
        End If
        ' EndVarI holds the last workbook name opened. Repeated clicks open "皮肤" only once, but
        ' alternating with the template button reopens it.
        If AppState.EndVarI <> "皮肤" Then
            AppState.EndVarI = "皮肤"
            Globals.ThisAddIn.Application.Workbooks.Open(System.AppDomain.CurrentDomain.BaseDirectory & "皮肤")

        End If
        If AppState.SheetName = "函数" Then

            ' The add-in is installed before the formula that calls SYRINIA_Axp_CS17 is written.
            Globals.ThisAddIn.Application.AddIns.Add(FileName:="Excel加密算法.xla").Installed = True
            ' In R1C1 notation, RC2 is column B of the current row and R3C1 is cell A3. The cell
            ' stays blank when column B is zero.
            Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=IF(RC2=0,"""",SYRINIA_Axp_CS17(R3C1,RC2)) "
        Else
            Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=IF(RC2=0,"""",tqsj(RC,2))"
        End If

        Globals.ThisAddIn.Application.Dialogs(XlBuiltInDialog.xlDialogFunctionWizard).Show()

        ' The check compares the cell's displayed text, not its value.
        If Globals.ThisAddIn.Application.ActiveCell.Text = "#VALUE!" Then

            Dim loots As New ActivationChecker
            Dim Result As String = loots.hong()
            ' An empty result from hong ends the handler without showing the form.
            If Result = "" Then
                Exit Sub
            End If

            Dim myloots As New 加载函数
            myloots.Show()
        End If

    End Sub

    Private Sub OnProtectRangeClick(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)

        On Error Resume Next

        Dim qr As New 保护单元格区域
        qr.Show()

    End Sub

    Private Sub OnInsertFormulaClick(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)

        On Error Resume Next
        Globals.ThisAddIn.Application.Intersect(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.ActiveSheet.UsedRange).NumberFormatLocal = ""
        If AppState.SheetName <> "函数" Then
            If AppState.CurrVer > 15 Then
                If AppState.EndVarJ <> "结束" Then
                    AppState.EndVarJ = "结束"
                    Timer1.Enabled = True
                    Timer1.Interval = 150
                    Globals.ThisAddIn.Application.Dialogs(XlBuiltInDialog.xlDialogFunctionWizard).Show()
                    System.Windows.Forms.Application.DoEvents()
                End If
            End If
        End If
        ' EndVarI is shared with the skin button, so "模板" opens again after that button has run.
        If AppState.EndVarI <> "模板" Then
            AppState.EndVarI = "模板"
            Globals.ThisAddIn.Application.Workbooks.Open(System.AppDomain.CurrentDomain.BaseDirectory & "模板")

        End If
        If AppState.SheetName = "函数" Then

            Globals.ThisAddIn.Application.AddIns.Add(FileName:="Excel加密算法.xla").Installed = True
            Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=IF(RC2=0,"""",SYRINIA_Axp_CS17(R3C1,RC2)) "
        Else
            ' tqsj is given the active cell itself and the number 2.
            Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=IF(RC2=0,"""",tqsj(RC,2))"
        End If

        Globals.ThisAddIn.Application.Dialogs(XlBuiltInDialog.xlDialogFunctionWizard).Show()

        If Globals.ThisAddIn.Application.ActiveCell.Text = "#VALUE!" Then

            Dim loots As New ActivationChecker
            Dim Result As String = loots.hong()
            If Result = "" Then
                Exit Sub
            End If

            Dim myloots As New 加载函数
            myloots.Show()
        End If


    End Sub

End Class
