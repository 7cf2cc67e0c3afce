' Three ribbon click handlers run the same sequence. Each sets the number format of the selection,
' may show the Function Wizard once after enough launches, opens and may install the
' excelhbgprogram.xlam workbook, writes an empty call to one function into the active cell, and
' opens the Function Wizard on it. After the wizard closes, the active cell's text decides whether
' ActivationChecker.hong runs, and its reply decides whether a 加载函数 form is shown. The handlers
' share Global.SettingsStore.AppState but use different literals, so the wizard-prompt value
' stored by one handler does not stop another handler's prompt.
Imports Microsoft.Office.Interop.Excel

Partial Public Class RibbonI
    Inherits Microsoft.Office.Tools.Ribbon.RibbonBase

#Region "调用其他函数"
    '调用其他函数
    Private Sub OnFormulaButtonOneClick(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        ' Any step that fails is skipped and the next line runs. For example, if the selection
        ' lies wholly outside the used range, Intersect gives Nothing, the assignment fails and
        ' execution simply continues.
        On Error Resume Next
        ' Only cells that are in both the selection and the sheet's used range get the empty local
        ' number format, so selecting whole columns leaves the rest of the sheet alone.
        Globals.ThisAddIn.Application.Intersect(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.ActiveSheet.UsedRange).NumberFormatLocal = ""
        If Global.SettingsStore.AppState.InstallState <> "W1PkLvfns0hioFMVd" Then
            ' The count must exceed 15: a stored value of 16 enters the block, and 15 does not.
            If Global.SettingsStore.AppState.LaunchCount > 15 Then
                If Global.SettingsStore.AppState.WizardPromptState <> "jadk9tUqcqlh3fJn8" Then
                    ' The marker is stored before the wizard opens, so this early prompt appears
                    ' at most once while WizardPromptState keeps this value.
                    Global.SettingsStore.AppState.WizardPromptState = "jadk9tUqcqlh3fJn8"
                    ' The timer is enabled before the modal Show call, so it is already running
                    ' while the wizard is open.
                    Timer.Enabled = True
                    Timer.Interval = 150
                    Globals.ThisAddIn.Application.Dialogs(XlBuiltInDialog.xlDialogFunctionWizard).Show()
                    System.Windows.Forms.Application.DoEvents()
                End If
            End If
        End If
        ' The value compared here differs from the one assigned on the next line, so the open step
        ' runs again on later clicks unless other code stores the compared value.
        If Global.SettingsStore.AppState.LoadState <> "vBvKfaFJKYKdQJqJH" Then
            Global.SettingsStore.AppState.LoadState = "qYxJhre8EDH8S8JCKxI2"
            ' The path comes from the add-in's base directory. If the file is missing, the error
            ' is ignored and the handler carries on.
            Globals.ThisAddIn.Application.Workbooks.Open(System.AppDomain.CurrentDomain.BaseDirectory & "excelhbgprogram.xlam")
        End If
        If Global.SettingsStore.AppState.InstallState = "W1PkLvfns0hioFMVd" Then
            ' Both branches write the same formula. This branch differs only in registering and
            ' installing the workbook as an Excel add-in first.
            Globals.ThisAddIn.Application.AddIns.Add("excelhbgprogram.xlam").Installed = True
            Globals.ThisAddIn.Application.ActiveCell.Formula = "=SUM()"
        Else
            Globals.ThisAddIn.Application.ActiveCell.Formula = "=SUM()"
        End If
        ' The wizard opens on the empty function call just written, so the user can fill in its
        ' arguments.
        Globals.ThisAddIn.Application.Dialogs(XlBuiltInDialog.xlDialogFunctionWizard).Show()

        '是否调用登录函数
        If Globals.ThisAddIn.Application.ActiveCell.Text = "SUM" Then
            Dim result As New ActivationChecker
            ' The reply must match the literal exactly. A match returns at once, and any other
            ' reply, including an empty one, opens a new 加载函数 form.
            Dim reg_str As String = result.hong()
            If reg_str = "授权成功" Then
                Exit Sub
            Else
                Dim form_load As New 加载函数
                form_load.Show()
            End If
            
        End If
    End Sub

    ''' <summary>
    ''' This handler repeats the first one's sequence with its own state literals and writes SYSTEM
    ''' instead of SUM.
    ''' </summary>
    Private Sub OnFormulaButtonTwoClick(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        On Error Resume Next
        Globals.ThisAddIn.Application.Intersect(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.ActiveSheet.UsedRange).NumberFormatLocal = ""
        If Global.SettingsStore.AppState.InstallState <> "sQYQUoaXbzdljZMiL" Then
            If Global.SettingsStore.AppState.LaunchCount > 15 Then
                If Global.SettingsStore.AppState.WizardPromptState <> "CJwzpIzITplMFBx6G" Then
                    Global.SettingsStore.AppState.WizardPromptState = "CJwzpIzITplMFBx6G"
                    Timer.Enabled = True
                    Timer.Interval = 150
                    Globals.ThisAddIn.Application.Dialogs(XlBuiltInDialog.xlDialogFunctionWizard).Show()
                    System.Windows.Forms.Application.DoEvents()
                End If
            End If
        End If
        If Global.SettingsStore.AppState.LoadState <> "YuOb3bQv5paTMCxyv" Then
            Global.SettingsStore.AppState.LoadState = "2IHI7l5FdwcYUhacjA"
            Globals.ThisAddIn.Application.Workbooks.Open(System.AppDomain.CurrentDomain.BaseDirectory & "excelhbgprogram.xlam")
        End If
        If Global.SettingsStore.AppState.InstallState = "sQYQUoaXbzdljZMiL" Then
            Globals.ThisAddIn.Application.AddIns.Add("excelhbgprogram.xlam").Installed = True
            Globals.ThisAddIn.Application.ActiveCell.Formula = "=SYSTEM()"
        Else
            Globals.ThisAddIn.Application.ActiveCell.Formula = "=SYSTEM()"
        End If
        Globals.ThisAddIn.Application.Dialogs(XlBuiltInDialog.xlDialogFunctionWizard).Show()
        '是否调用登录函数
        If Globals.ThisAddIn.Application.ActiveCell.Text = "SYSTEM" Then
            Dim result As New ActivationChecker
            ' This is the same reply check as in the first handler, reached only when the cell
            ' shows SYSTEM.
            Dim reg_str As String = result.hong()
            If reg_str = "授权成功" Then
                Exit Sub
            Else
                Dim form_load As New 加载函数
                form_load.Show()
            End If

        End If
    End Sub


    ''' <summary>
    ''' This third variant has its own literals and writes MYSUM.
    ''' </summary>
    Private Sub OnFormulaButtonThreeClick(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        On Error Resume Next
        Globals.ThisAddIn.Application.Intersect(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.ActiveSheet.UsedRange).NumberFormatLocal = ""
        If Global.SettingsStore.AppState.InstallState <> "jjrVfaTGYYGPQTcb" Then
            If Global.SettingsStore.AppState.LaunchCount > 15 Then
                If Global.SettingsStore.AppState.WizardPromptState <> "tNkfld4k1tUESAQ5x" Then
                    Global.SettingsStore.AppState.WizardPromptState = "tNkfld4k1tUESAQ5x"
                    Timer.Enabled = True
                    Timer.Interval = 150
                    Globals.ThisAddIn.Application.Dialogs(XlBuiltInDialog.xlDialogFunctionWizard).Show()
                    System.Windows.Forms.Application.DoEvents()
                End If
            End If
        End If
        If Global.SettingsStore.AppState.LoadState <> "QyPJAha4bKY4CK5Hz" Then
            Global.SettingsStore.AppState.LoadState = "vUJc59rjl6ZmJUKEo"
            Globals.ThisAddIn.Application.Workbooks.Open(System.AppDomain.CurrentDomain.BaseDirectory & "excelhbgprogram.xlam")

        End If
        If Global.SettingsStore.AppState.InstallState = "jjrVfaTGYYGPQTcb" Then
            ' Installation here uses the bare file name, while the open step above uses the full
            ' path under the base directory.
            Globals.ThisAddIn.Application.AddIns.Add("excelhbgprogram.xlam").Installed = True
            Globals.ThisAddIn.Application.ActiveCell.Formula = "=MYSUM()"
        Else
            Globals.ThisAddIn.Application.ActiveCell.Formula = "=MYSUM()"
        End If
        Globals.ThisAddIn.Application.Dialogs(XlBuiltInDialog.xlDialogFunctionWizard).Show()

        '是否调用登录函数
        If Globals.ThisAddIn.Application.ActiveCell.Text = "MYSUM" Then
            Dim result As New ActivationChecker
            Dim reg_str As String = result.hong()
            ' Only a matching reply skips the 加载函数 form.
            If reg_str = "授权成功" Then
                Exit Sub
            Else
                Dim form_load As New 加载函数
                form_load.Show()
            End If

        End If
        
    End Sub
#End Region
End Class
