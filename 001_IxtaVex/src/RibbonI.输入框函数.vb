' Two ribbon click handlers run the same fixed sequence of steps, and share state only through
' SettingsStore.AppState. First they clear the local number format on part of the selection.
' Depending on AppState flags, they may start Time11 and show Excel's function wizard, open a
' workbook from the add-in folder, or show a SecondaryForm. Next they set XM, show InputDialog
' modally and write a formula into the active cell. They then show the function wizard again and,
' depending on the cell's displayed text and ActivationChecker.hong, open the 加载函数 form.
Imports Microsoft.Office.Tools.Ribbon
Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class RibbonI
    Inherits RibbonBase

    ''' <summary>
    ''' On Error Resume Next makes every failing statement below be skipped silently, so later steps
    ''' still run after any error.
    ''' </summary>
    Private Sub OnFormulaButtonClick2(ByVal sender As System.Object, ByVal args As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        On Error Resume Next
        ' CallByName reads a sheet property whose name is looked up at run time. If it shares no
        ' cells with the selection, Intersect returns Nothing and the assignment fails and is
        ' skipped.
        Globals.ThisAddIn.Application.Intersect(Globals.ThisAddIn.Application.Selection, CallByName(Globals.ThisAddIn.Application.ActiveSheet, Resources.StringLookup.GetString(210876), CallType.Get)).NumberFormatLocal = ""

        If SettingsStore.AppState.Windows码 <> Resources.StringLookup.GetString(210898) Then
            ' SL must be strictly above 15: 16 enters this block, 15 does not.
            If SettingsStore.AppState.SL > 15 Then
                If SettingsStore.AppState.CSZS <> Resources.StringLookup.GetString(210904) Then
                    ' CSZS is assigned before the wizard opens, so a later click skips this block
                    ' whenever the assigned value equals the one tested above.
                    SettingsStore.AppState.CSZS = Resources.StringLookup.GetString(210910)
                    ' The timer is started before the modal wizard so its ticks can fire while the
                    ' dialog is open. DoEvents then flushes pending messages.
                    Time11.Enabled = True
                    Time11.Interval = 150
                    Globals.ThisAddIn.Application.Dialogs(Excel.XlBuiltInDialog.xlDialogFunctionWizard).Show()
                    System.Windows.Forms.Application.DoEvents()
                End If
            End If
        End If

        If SettingsStore.AppState.ZYHLR <> Resources.StringLookup.GetString(210916) Then
            ' ZYHLR is set before Open, so a failed open is not retried on later clicks when the
            ' assigned and tested values match.
            SettingsStore.AppState.ZYHLR = Resources.StringLookup.GetString(210922)
            Globals.ThisAddIn.Application.Workbooks.Open(System.AppDomain.CurrentDomain.BaseDirectory & Resources.StringLookup.GetString(210928))
        End If

        If SettingsStore.AppState.QXGJC = Resources.StringLookup.GetString(210956) Then
            If SettingsStore.AppState.GJC <> Resources.StringLookup.GetString(210964) Then
                Dim secondaryForm As New SecondaryForm
                secondaryForm.Show()
            End If
        End If
        SettingsStore.AppState.XM = Resources.StringLookup.GetString(210970)

        Dim inputForm As New InputDialog
        ' ShowDialog blocks, so the Windows码 test below reads AppState only after InputDialog
        ' closes.
        inputForm.ShowDialog()
        If SettingsStore.AppState.Windows码 = Resources.StringLookup.GetString(210978) Then
            ' The add-in is registered and marked installed before the formula is written into the
            ' active cell.
            Globals.ThisAddIn.Application.AddIns.Add(Resources.StringLookup.GetString(210984)).Installed = True
            Globals.ThisAddIn.Application.ActiveCell.Formula = Resources.StringLookup.GetString(211018)
        Else
            Globals.ThisAddIn.Application.ActiveCell.Formula = Resources.StringLookup.GetString(211042)
        End If
        Globals.ThisAddIn.Application.Dialogs(Excel.XlBuiltInDialog.xlDialogFunctionWizard).Show()

        ' Text is the cell's displayed value after the wizard closes, not its formula.
        If Globals.ThisAddIn.Application.ActiveCell.Text = Resources.StringLookup.GetString(211066) Then
            Dim checker As New ActivationChecker
            Dim result As String
            result = checker.hong()
            ' Exit Sub ends the handler without showing the load form.
            If result = Resources.StringLookup.GetString(211082) Then Exit Sub
            Dim loadForm As New 加载函数
            loadForm.Show()
        End If
    End Sub

    ''' <summary>
    ''' Performs the same steps in the same order as OnFormulaButtonClick2; only the lookup indices
    ''' differ.
    ''' </summary>
    Private Sub OnFormulaAltButtonClick(ByVal sender As System.Object, ByVal args As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        On Error Resume Next
        Globals.ThisAddIn.Application.Intersect(Globals.ThisAddIn.Application.Selection, CallByName(Globals.ThisAddIn.Application.ActiveSheet, Resources.StringLookup.GetString(211088), CallType.Get)).NumberFormatLocal = ""

        If SettingsStore.AppState.Windows码 <> Resources.StringLookup.GetString(211110) Then
            If SettingsStore.AppState.SL > 15 Then
                If SettingsStore.AppState.CSZS <> Resources.StringLookup.GetString(211116) Then
                    SettingsStore.AppState.CSZS = Resources.StringLookup.GetString(211122)
                    Time11.Enabled = True
                    Time11.Interval = 150
                    Globals.ThisAddIn.Application.Dialogs(Excel.XlBuiltInDialog.xlDialogFunctionWizard).Show()
                    System.Windows.Forms.Application.DoEvents()
                End If
            End If
        End If

        If SettingsStore.AppState.ZYHLR <> Resources.StringLookup.GetString(211128) Then
            SettingsStore.AppState.ZYHLR = Resources.StringLookup.GetString(211134)
            Globals.ThisAddIn.Application.Workbooks.Open(System.AppDomain.CurrentDomain.BaseDirectory & Resources.StringLookup.GetString(211140))
        End If

        If SettingsStore.AppState.QXGJC = Resources.StringLookup.GetString(211168) Then
            If SettingsStore.AppState.GJC <> Resources.StringLookup.GetString(211176) Then
                Dim secondaryForm As New SecondaryForm
                secondaryForm.Show()
            End If
        End If
        SettingsStore.AppState.XM = Resources.StringLookup.GetString(211182)

        Dim inputForm As New InputDialog
        inputForm.ShowDialog()
        If SettingsStore.AppState.Windows码 = Resources.StringLookup.GetString(211190) Then
            Globals.ThisAddIn.Application.AddIns.Add(Resources.StringLookup.GetString(211196)).Installed = True
            Globals.ThisAddIn.Application.ActiveCell.Formula = Resources.StringLookup.GetString(211230)
        Else
            Globals.ThisAddIn.Application.ActiveCell.Formula = Resources.StringLookup.GetString(211256)
        End If
        Globals.ThisAddIn.Application.Dialogs(Excel.XlBuiltInDialog.xlDialogFunctionWizard).Show()

        If Globals.ThisAddIn.Application.ActiveCell.Text = Resources.StringLookup.GetString(211282) Then
            Dim checker As New ActivationChecker
            Dim result As String
            result = checker.hong()
            If result = Resources.StringLookup.GetString(211298) Then Exit Sub
            Dim loadForm As New 加载函数
            loadForm.Show()
        End If
    End Sub
End Class
