' Two ribbon click handlers put a custom worksheet function into the active cell and open Excel's
' Function Arguments wizard on it. Each handler resets the number format of the selection, may
' first show the wizard with WizardTimer running, opens IxtaVex.xlam from the add-in's base
' directory when the mao.FunctionsLoaded flag changes, and then writes the formula. The formula
' carries the IxtaVex prefix only when mao.FormulaMode is 公式. If the cell then shows 公式, the
' handler moves to an ExcelF function and shows the 加载函数 dialog whenever ExcelF.dll is missing or
' that add-in is not installed.
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Tools.Excel
Imports Microsoft.Office.Core
Imports Microsoft.Office.Tools.Ribbon


Partial Public Class RibbonI
    Inherits Microsoft.Office.Tools.Ribbon.RibbonBase

    ''' <summary>
    ''' Handles the button that passes a quoted literal, "Y1", as the argument.
    ''' </summary>
    Private Sub Button23_Click(ByVal b As Object, ByVal c As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        ' Any call that fails is skipped and the handler keeps going, so a missing xlam or a
        ' failed wizard does not stop the later steps.
        On Error Resume Next
        ' Intersect limits the reset to selected cells that lie inside the used range. If the two
        ' do not overlap, the error is skipped.
        Globals.ThisAddIn.Application.Intersect(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.ActiveSheet.UsedRange).NumberFormatLocal = ""

        ' The first wizard pass happens only when mao.WizardFillMode differs from this button's
        ' mode. Clicking Button23 twice runs it once, while switching between Button23 and
        ' Button29 runs it on each switch.
        If mao.FormulaMode <> "公式" Then
            If mao.ExcelVersion > 15 Then
                If mao.WizardFillMode <> "带引号" Then
                    mao.WizardFillMode = "带引号"
                    ' The timer is enabled before the modal Show so that it ticks while the wizard
                    ' is open. DoEvents then handles pending messages before the handler
                    ' continues.
                    WizardTimer.Enabled = True
                    WizardTimer.Interval = 150
                    Globals.ThisAddIn.Application.Dialogs(Excel.XlBuiltInDialog.xlDialogFunctionWizard).Show()
                    System.Windows.Forms.Application.DoEvents()
                End If
            End If
        End If

        ' The workbook is opened again only after some other code changes the flag away from
        ' 自定义函数.
        If mao.FunctionsLoaded <> "自定义函数" Then
            mao.FunctionsLoaded = "自定义函数"
            Globals.ThisAddIn.Application.Workbooks.Open(System.AppDomain.CurrentDomain.BaseDirectory & "IxtaVex.xlam")
        End If

        If mao.FormulaMode = "公式" Then
            ' The IxtaVex add-in is installed first so that the qualified name in the formula can
            ' resolve.
            Globals.ThisAddIn.Application.AddIns.Add("IxtaVex", Type.Missing).Installed = True
            Globals.ThisAddIn.Application.ActiveCell.Formula = "=IxtaVex.YWDYWP8W2QD74(""Y1"")"
        Else
            Globals.ThisAddIn.Application.ActiveCell.Formula = "=YWDYWP8W2QD74(""Y1"")"
        End If
        Globals.ThisAddIn.Application.Dialogs(Excel.XlBuiltInDialog.xlDialogFunctionWizard).Show()
        ' The active cell's displayed result after the wizard decides the ExcelF path, and only
        ' the exact text 公式 triggers it.
        If Globals.ThisAddIn.Application.ActiveCell.Text = "公式" Then
            Globals.ThisAddIn.Application.AddIns.Add("IxtaVex", Type.Missing).Installed = True
            ' Dir with a bare file name searches the current directory, not the BaseDirectory used
            ' for the xlam.
            If Dir("ExcelF.dll", FileAttribute.Normal) <> "" Then
                ' The formula is written only when the 加载函数 dialog leaves mao.LoadResult as 加载项.
                If Globals.ThisAddIn.Application.AddIns.Add("ExcelF", Type.Missing).Installed = False Then
                    Dim d As New 加载函数()
                    d.ShowDialog()
                    If mao.LoadResult = "加载项" Then
                        Globals.ThisAddIn.Application.ActiveCell.Formula = "=ExcelF.CQRMEUPUITK2TV995(Y1,Y2,Y3:Y4,Y5,Y6,Y7)"
                        Globals.ThisAddIn.Application.Dialogs(Excel.XlBuiltInDialog.xlDialogFunctionWizard).Show()
                    End If
                Else
                    Globals.ThisAddIn.Application.ActiveCell.Formula = "=ExcelF.CQRMEUPUITK2TV995(Y1,Y2,Y3:Y4,Y5,Y6,Y7)"
                    Globals.ThisAddIn.Application.Dialogs(Excel.XlBuiltInDialog.xlDialogFunctionWizard).Show()
                End If
            Else
                Dim e As New 加载函数()
                e.ShowDialog()
                If mao.LoadResult = "加载项" Then
                    Globals.ThisAddIn.Application.ActiveCell.Formula = "=ExcelF.CQRMEUPUITK2TV995(Y1,Y2,Y3:Y4,Y5,Y6,Y7)"
                    Globals.ThisAddIn.Application.Dialogs(Excel.XlBuiltInDialog.xlDialogFunctionWizard).Show()
                End If
            End If
        End If

    End Sub


    ''' <summary>
    ''' Uses the same flow as Button23, but passes the cell reference Y1 and uses a different ExcelF
    ''' function.
    ''' </summary>
    Private Sub Button29_Click(ByVal b As Object, ByVal c As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
    On Error Resume Next
        Globals.ThisAddIn.Application.Intersect(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.ActiveSheet.UsedRange).NumberFormatLocal = ""


        If mao.FormulaMode <> "公式" Then
            If mao.ExcelVersion > 15 Then
                ' 带单元格 and 带引号 alternate, so each click on the other button resets the mode and
                ' primes the wizard again.
                If mao.WizardFillMode <> "带单元格" Then
                    mao.WizardFillMode = "带单元格"
                    WizardTimer.Enabled = True
                    WizardTimer.Interval = 150
                    Globals.ThisAddIn.Application.Dialogs(Excel.XlBuiltInDialog.xlDialogFunctionWizard).Show()
                    System.Windows.Forms.Application.DoEvents()
                End If
            End If
        End If

        If mao.FunctionsLoaded <> "自定义函数" Then
            mao.FunctionsLoaded = "自定义函数"
            Globals.ThisAddIn.Application.Workbooks.Open(System.AppDomain.CurrentDomain.BaseDirectory & "IxtaVex.xlam")
        End If

        If mao.FormulaMode = "公式" Then
            Globals.ThisAddIn.Application.AddIns.Add("IxtaVex", Type.Missing).Installed = True
            Globals.ThisAddIn.Application.ActiveCell.Formula = "=IxtaVex.YWDYWP8W2QD74(Y1)"
        Else
            Globals.ThisAddIn.Application.ActiveCell.Formula = "=YWDYWP8W2QD74(Y1)"
        End If
        Globals.ThisAddIn.Application.Dialogs(Excel.XlBuiltInDialog.xlDialogFunctionWizard).Show()
        ' Without ExcelF.dll, the dialog below is always shown before YIR9MA32KPF0V7Q1D14K can be
        ' inserted.
        If Globals.ThisAddIn.Application.ActiveCell.Text = "公式" Then
            Globals.ThisAddIn.Application.AddIns.Add("IxtaVex", Type.Missing).Installed = True
            If Dir("ExcelF.dll", FileAttribute.Normal) <> "" Then
                If Globals.ThisAddIn.Application.AddIns.Add("ExcelF", Type.Missing).Installed = False Then
                    Dim d As New 加载函数()
                    d.ShowDialog()
                    If mao.LoadResult = "加载项" Then
                        Globals.ThisAddIn.Application.ActiveCell.Formula = "=ExcelF.YIR9MA32KPF0V7Q1D14K(Y1,Y2,Y3:Y4,Y5,Y6,Y7)"
                        Globals.ThisAddIn.Application.Dialogs(Excel.XlBuiltInDialog.xlDialogFunctionWizard).Show()
                    End If
                Else
                    Globals.ThisAddIn.Application.ActiveCell.Formula = "=ExcelF.YIR9MA32KPF0V7Q1D14K(Y1,Y2,Y3:Y4,Y5,Y6,Y7)"
                    Globals.ThisAddIn.Application.Dialogs(Excel.XlBuiltInDialog.xlDialogFunctionWizard).Show()
                End If
            Else
                Dim e As New 加载函数()
                e.ShowDialog()
                If mao.LoadResult = "加载项" Then
                    Globals.ThisAddIn.Application.ActiveCell.Formula = "=ExcelF.YIR9MA32KPF0V7Q1D14K(Y1,Y2,Y3:Y4,Y5,Y6,Y7)"
                    Globals.ThisAddIn.Application.Dialogs(Excel.XlBuiltInDialog.xlDialogFunctionWizard).Show()
                End If
            End If
        End If
    End Sub

End Class
