' Three ribbon click handlers run one shared sequence that differs only in file names, function
' names and the cell text they test for. Each resets the number format of the selected cells. When
' SettingsStore.AppState holds a non-empty StateCode, a UseCount above 15 and a PendingWizard
' value, it enables Timer1 and shows Excel's function wizard early. It may open a workbook from
' the add-in's base directory, then writes a formula chosen by whether StateCode is empty and
' shows the function wizard for it. If the cell then displays a fixed text and
' ActivationChecker.hong does not return "旧API", a 加载函数 form is shown.
Imports System.Windows.Forms
Imports Microsoft.Office.Tools.Ribbon
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Partial Public Class RibbonI
    Inherits Microsoft.Office.Tools.Ribbon.RibbonBase


    ''' <summary>
    ''' Handler for the first variant. Its steps match the other two handlers, so a change to the
    ''' sequence usually belongs in all three.
    ''' </summary>
    Private Sub InsertFormulaClick(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        ' Every failing statement is skipped and execution continues, so a failed AddIns.Add, for
        ' example, still lets the formula be written and the wizard shown.
        On Error Resume Next

        ' The intersection with ActiveSheet.Cells keeps only the cell part of the selection. If
        ' the selection is not a range, Intersect fails and the line is skipped.
        Globals.ThisAddIn.Application.Intersect(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.ActiveSheet.Cells).NumberFormatLocal = "G/通用格式"

        If Not SettingsStore.AppState.StateCode = "" Then
            ' The test is strictly greater, so a UseCount of 16 enters and 15 does not.
            If SettingsStore.AppState.UseCount > 15 Then

                If Not SettingsStore.AppState.PendingWizard = "" Then
                    ' The flag is cleared first, so the early wizard runs once each time
                    ' PendingWizard is set.
                    SettingsStore.AppState.PendingWizard = ""
                    ' Timer1 is enabled before Show because the wizard is modal and Show returns
                    ' only after it closes, so the timer is already running while the dialog is
                    ' open.
                    Me.Timer1.Enabled = True
                    Me.Timer1.Interval = 150
                    Globals.ThisAddIn.Application.Dialogs(Microsoft.Office.Interop.Excel.XlBuiltInDialog.xlDialogFunctionWizard).Show()
                    System.Windows.Forms.Application.DoEvents()
                End If
            End If
        End If
        If Not SettingsStore.AppState.PendingWorkbook = "" Then
            ' The flag is cleared before opening, so even if Open fails, later clicks skip this
            ' step until PendingWorkbook is set again.
            SettingsStore.AppState.PendingWorkbook = ""
            Globals.ThisAddIn.Application.Workbooks.Open(System.AppDomain.CurrentDomain.BaseDirectory & "yuaaixcoyypau3.xlsx")
        End If
        ' An empty StateCode selects the add-in install path and the first function name. Any
        ' other value writes the alternate function without installing anything.
        If SettingsStore.AppState.StateCode = "" Then
            Globals.ThisAddIn.Application.AddIns.Add("yuaaixcoyypau3.xlam", False).Installed = True
            Globals.ThisAddIn.Application.ActiveCell.Formula = "=YUIOPQ_TAB()"
        Else
            Globals.ThisAddIn.Application.ActiveCell.Formula = "=YUIOPQ_TAB2()"
        End If
        ' The wizard is shown after the formula is written so that it opens on the function now in
        ' the active cell.
        Globals.ThisAddIn.Application.Dialogs(Microsoft.Office.Interop.Excel.XlBuiltInDialog.xlDialogFunctionWizard).Show()


        ' Text is the cell's displayed value after the wizard closes, so the form appears only
        ' when the function shows exactly this string.
        If Globals.ThisAddIn.Application.ActiveCell.Text = "横板格式" Then
            Dim STR1B As New ActivationChecker
            Dim B11 As String = STR1B.hong()
            ' Any result other than this exact string lets the form open.
            If B11 = "旧API" Then
                Exit Sub
            End If
            Dim hhh30 As New 加载函数
            hhh30.Show()
        End If


    End Sub


    ''' <summary>
    ''' Same sequence as InsertFormulaClick, using the BA15 files and BA1_5 functions and testing
    ''' for "检验单格式".
    ''' </summary>
    Private Sub InsertFormulaAltClick(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        On Error Resume Next


        Globals.ThisAddIn.Application.Intersect(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.ActiveSheet.Cells).NumberFormatLocal = "G/通用格式"

        If Not SettingsStore.AppState.StateCode = "" Then
            If SettingsStore.AppState.UseCount > 15 Then

                If Not SettingsStore.AppState.PendingWizard = "" Then
                    SettingsStore.AppState.PendingWizard = ""
                    Me.Timer1.Enabled = True
                    Me.Timer1.Interval = 150
                    Globals.ThisAddIn.Application.Dialogs(Microsoft.Office.Interop.Excel.XlBuiltInDialog.xlDialogFunctionWizard).Show()
                    System.Windows.Forms.Application.DoEvents()
                End If
            End If
        End If
        If Not SettingsStore.AppState.PendingWorkbook = "" Then
            SettingsStore.AppState.PendingWorkbook = ""
            Globals.ThisAddIn.Application.Workbooks.Open(System.AppDomain.CurrentDomain.BaseDirectory & "BA15.xlsx")
        End If
        If SettingsStore.AppState.StateCode = "" Then
            Globals.ThisAddIn.Application.AddIns.Add("BA15.xlam", False).Installed = True
            Globals.ThisAddIn.Application.ActiveCell.Formula = "=BA1_5()"
        Else
            Globals.ThisAddIn.Application.ActiveCell.Formula = "=BA1_52()"
        End If
        Globals.ThisAddIn.Application.Dialogs(Microsoft.Office.Interop.Excel.XlBuiltInDialog.xlDialogFunctionWizard).Show()


        If Globals.ThisAddIn.Application.ActiveCell.Text = "检验单格式" Then

            Dim STR1B As New ActivationChecker
            Dim B11 As String = STR1B.hong()
            If B11 = "旧API" Then
                Exit Sub
            End If
            Dim hhh31 As New 加载函数
            hhh31.Show()

        End If


    End Sub


    ''' <summary>
    ''' Same sequence again, using the ihggxcabo files and Main functions and testing for "EDC格式".
    ''' </summary>
    Private Sub InsertFormulaExtraClick(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        On Error Resume Next

        Globals.ThisAddIn.Application.Intersect(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.ActiveSheet.Cells).NumberFormatLocal = "G/通用格式"

        If Not SettingsStore.AppState.StateCode = "" Then
            If SettingsStore.AppState.UseCount > 15 Then

                If Not SettingsStore.AppState.PendingWizard = "" Then
                    SettingsStore.AppState.PendingWizard = ""
                    Me.Timer1.Enabled = True
                    Me.Timer1.Interval = 150
                    Globals.ThisAddIn.Application.Dialogs(Microsoft.Office.Interop.Excel.XlBuiltInDialog.xlDialogFunctionWizard).Show()
                    System.Windows.Forms.Application.DoEvents()
                End If
            End If
        End If
        If Not SettingsStore.AppState.PendingWorkbook = "" Then
            SettingsStore.AppState.PendingWorkbook = ""
            Globals.ThisAddIn.Application.Workbooks.Open(System.AppDomain.CurrentDomain.BaseDirectory & "ihggxcabo")
        End If
        ' As in the other handlers, the formula choice here depends only on StateCode, not on
        ' whether the workbook above was opened.
        If SettingsStore.AppState.StateCode = "" Then
            Globals.ThisAddIn.Application.AddIns.Add("ihggxcabo.xlam", False).Installed = True
            Globals.ThisAddIn.Application.ActiveCell.Formula = "=Main()"
        Else
            Globals.ThisAddIn.Application.ActiveCell.Formula = "=Main2()"
        End If
        Globals.ThisAddIn.Application.Dialogs(Microsoft.Office.Interop.Excel.XlBuiltInDialog.xlDialogFunctionWizard).Show()


        If Globals.ThisAddIn.Application.ActiveCell.Text = "EDC格式" Then
            Dim STR1B As New ActivationChecker
            Dim B11 As String = STR1B.hong()
            If B11 = "旧API" Then
                Exit Sub
            End If
            Dim hhh30 As New 加载函数
            hhh30.Show()
        End If

    End Sub

End Class
