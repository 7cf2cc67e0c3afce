' Two ribbon click handlers run the same sequence, each with its own lookup IDs. Each clears the
' number format where the selection meets a sheet range, may show Excel's function wizard with
' Timer4 running, and opens a workbook from the add-in folder when LoadFlag allows. It then writes
' a formula into the active cell and shows the wizard again. If the cell's displayed text matches
' a looked-up value, it runs an activation check that either ends the click or opens a 加载函数 form.
' Shared state sits in SettingsStore.AppState, and On Error Resume Next means a failing step is
' skipped.
Imports Microsoft.Office.Tools.Ribbon
Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class RibbonI
    Inherits RibbonBase

    Private Sub OnPrimaryButtonClick(ByVal sender As System.Object, ByVal e As RibbonControlEventArgs)
        On Error Resume Next
        ' The sheet property is fetched late-bound by name, and Intersect keeps the change to
        ' selected cells inside it; with no overlap Intersect yields Nothing, and the resulting
        ' error is skipped.
        Globals.ThisAddIn.Application.Intersect(Globals.ThisAddIn.Application.Selection, CallByName(Globals.ThisAddIn.Application.ActiveSheet, Global.Resources.StringLookup.GetString(208338), CallType.Get)).NumberFormatLocal = ""
        If Global.SettingsStore.AppState.ExcelVersion <> Global.Resources.StringLookup.GetString(208360) Then
            ' Runs only for version numbers 16 and above.
            If Global.SettingsStore.AppState.ExcelVersionNumber > 15 Then
                ' DialogFlag is assigned before the wizard opens; whether later clicks repeat this
                ' block depends on whether the two looked-up strings match.
                If Global.SettingsStore.AppState.DialogFlag <> Global.Resources.StringLookup.GetString(208366) Then
                    Global.SettingsStore.AppState.DialogFlag = Global.Resources.StringLookup.GetString(208372)
                    ' Timer4 is started before Show, because Show does not return until the wizard
                    ' is closed.
                    Timer4.Enabled = True
                    Timer4.Interval = 150
                    Globals.ThisAddIn.Application.Dialogs(Excel.XlBuiltInDialog.xlDialogFunctionWizard).Show()
                    System.Windows.Forms.Application.DoEvents()
                End If
            End If
        End If
        ' LoadFlag is set before the open call, so a failed open is not retried while the flag
        ' matches.
        If Global.SettingsStore.AppState.LoadFlag <> Global.Resources.StringLookup.GetString(208378) Then
            Global.SettingsStore.AppState.LoadFlag = Global.Resources.StringLookup.GetString(208384)
            ' The workbook path is relative to the add-in's base directory.
            Call Globals.ThisAddIn.Application.Workbooks.Open(System.AppDomain.CurrentDomain.BaseDirectory & Global.Resources.StringLookup.GetString(208390))
        End If
        If Global.SettingsStore.AppState.ExcelVersion = Global.Resources.StringLookup.GetString(208418) Then
            ' AddIns.Add registers the file, and setting Installed loads it before a formula that
            ' may rely on it is entered.
            Globals.ThisAddIn.Application.AddIns.Add(Global.Resources.StringLookup.GetString(208424)).Installed = True
            Globals.ThisAddIn.Application.ActiveCell.Formula = Global.Resources.StringLookup.GetString(208458)
        Else
            Globals.ThisAddIn.Application.ActiveCell.Formula = Global.Resources.StringLookup.GetString(208480)
        End If
        ' The wizard opens on the formula just placed in the active cell.
        Globals.ThisAddIn.Application.Dialogs(Excel.XlBuiltInDialog.xlDialogFunctionWizard).Show()
        ' Text is the cell's displayed value, so this compares the formula's shown result.
        If Globals.ThisAddIn.Application.ActiveCell.Text = Global.Resources.StringLookup.GetString(208502) Then
            Dim checker As New ActivationChecker
            Dim result As String = checker.CheckActivation()
            ' A matching result ends the click with no form shown.
            If result = Global.Resources.StringLookup.GetString(208518) Then
                Exit Sub
            Else
                Dim loader As New 加载函数
                ' Show opens the form without waiting for it to close.
                loader.Show()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Duplicates OnPrimaryButtonClick step for step; a change to the sequence must be made in both
    ''' handlers.
    ''' </summary>
    Private Sub OnSecondaryButtonClick2(ByVal sender As System.Object, ByVal e As RibbonControlEventArgs)
        On Error Resume Next
        Globals.ThisAddIn.Application.Intersect(Globals.ThisAddIn.Application.Selection, CallByName(Globals.ThisAddIn.Application.ActiveSheet, Global.Resources.StringLookup.GetString(208524), CallType.Get)).NumberFormatLocal = ""
        If Global.SettingsStore.AppState.ExcelVersion <> Global.Resources.StringLookup.GetString(208546) Then
            If Global.SettingsStore.AppState.ExcelVersionNumber > 15 Then
                If Global.SettingsStore.AppState.DialogFlag <> Global.Resources.StringLookup.GetString(208552) Then
                    Global.SettingsStore.AppState.DialogFlag = Global.Resources.StringLookup.GetString(208558)
                    Timer4.Enabled = True
                    Timer4.Interval = 150
                    Globals.ThisAddIn.Application.Dialogs(Excel.XlBuiltInDialog.xlDialogFunctionWizard).Show()
                    System.Windows.Forms.Application.DoEvents()
                End If
            End If
        End If
        If Global.SettingsStore.AppState.LoadFlag <> Global.Resources.StringLookup.GetString(208564) Then
            Global.SettingsStore.AppState.LoadFlag = Global.Resources.StringLookup.GetString(208570)
            Call Globals.ThisAddIn.Application.Workbooks.Open(System.AppDomain.CurrentDomain.BaseDirectory & Global.Resources.StringLookup.GetString(208576))
        End If
        If Global.SettingsStore.AppState.ExcelVersion = Global.Resources.StringLookup.GetString(208604) Then
            Globals.ThisAddIn.Application.AddIns.Add(Global.Resources.StringLookup.GetString(208610)).Installed = True
            Globals.ThisAddIn.Application.ActiveCell.Formula = Global.Resources.StringLookup.GetString(208644)
        Else
            Globals.ThisAddIn.Application.ActiveCell.Formula = Global.Resources.StringLookup.GetString(208666)
        End If
        Globals.ThisAddIn.Application.Dialogs(Excel.XlBuiltInDialog.xlDialogFunctionWizard).Show()
        If Globals.ThisAddIn.Application.ActiveCell.Text = Global.Resources.StringLookup.GetString(208688) Then
            Dim checker As New ActivationChecker
            Dim result As String = checker.CheckActivation()
            If result = Global.Resources.StringLookup.GetString(208704) Then
                Exit Sub
            Else
                Dim loader As New 加载函数
                loader.Show()
            End If
        End If
    End Sub

End Class
