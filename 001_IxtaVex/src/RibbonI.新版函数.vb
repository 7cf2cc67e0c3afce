' Two ribbon click handlers run the same sequence against the active Excel selection, sharing
' state through SettingsStore.AppState. Each clears the number format of the selected cells within
' the used range. It opens the Function Wizard once per command switch, opens the IxtaVex.dll file
' once per LoadState change, writes =新版() into the active cell and shows the wizard. If that cell
' then reads #NAME?, an activation check decides whether to show 加载函数. The second handler also
' shows InputDialog modally, and on Mac possibly SecondaryForm, before writing the formula.
Imports Microsoft.Office.Core
Imports Microsoft.Office.Tools.Ribbon
Imports Microsoft.Office.Interop
Imports System.Windows.Forms
Imports System.Reflection.Assembly

Partial Public Class RibbonI
    Inherits RibbonBase

    Private Sub OnFormatButtonClick(ByVal sender As System.Object, ByVal e As RibbonControlEventArgs)
        ' Any failing step is skipped and the next one runs; for example, Intersect returns
        ' Nothing when the selection lies outside the used range, so the format assignment fails
        ' silently.
        On Error Resume Next
        Dim dc As Excel.Range
        dc = Globals.ThisAddIn.Application.Intersect(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.ActiveSheet.UsedRange)
        dc.NumberFormatLocal = ""
        If SettingsStore.AppState.Platform <> "Mac" Then
            If SettingsStore.AppState.VersionNumber > 15 Then
                ' Clicking the same button twice in a row skips this pre-opened wizard; it opens
                ' again only after the other handler has set a different CurrentCommand.
                If SettingsStore.AppState.CurrentCommand <> "函数计算" Then
                    SettingsStore.AppState.CurrentCommand = "函数计算"
                    ' The timer is enabled before the modal Show call, which blocks until the
                    ' dialog closes.
                    WizardTimer.Enabled = True
                    WizardTimer.Interval = 150
                    Globals.ThisAddIn.Application.Dialogs(Excel.XlBuiltInDialog.xlDialogFunctionWizard).Show()
                    Application.DoEvents()
                End If
            End If
        End If

        ' Once LoadState is "mt", later clicks from either handler skip reopening the file.
        If SettingsStore.AppState.LoadState <> "mt" Then
            SettingsStore.AppState.LoadState = "mt"
            Globals.ThisAddIn.Application.Workbooks.Open(AppDomain.CurrentDomain.BaseDirectory & "/IxtaVex.dll")
        End If
        If SettingsStore.AppState.Platform = "Mac" Then
            Globals.ThisAddIn.Application.AddIns.Add("SYRINIA.xla").Installed = True
            Globals.ThisAddIn.Application.ActiveCell.Formula = "=新版()"
        Else
            Globals.ThisAddIn.Application.ActiveCell.Formula = "=新版()"
        End If
        Globals.ThisAddIn.Application.Dialogs(Excel.XlBuiltInDialog.xlDialogFunctionWizard).Show()
        ' #NAME? means Excel could not resolve the 新版 function in the formula just written.
        If Globals.ThisAddIn.Application.ActiveCell.Text = "#NAME?" Then
            Dim a1 As New ActivationChecker
            Dim p1 As String = a1.hong()
            ' When hong returns exactly this code, the handler ends without showing the 加载函数 form.
            If p1 = "RU748F34C3" Then Exit Sub
            Dim a As New 加载函数
            a.Show()
        End If
    End Sub

    Private Sub OnSecondaryButtonClick(ByVal sender As System.Object, ByVal e As RibbonControlEventArgs)
        On Error Resume Next
        Dim dc As Excel.Range
        dc = Globals.ThisAddIn.Application.Intersect(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.ActiveSheet.UsedRange)
        dc.NumberFormatLocal = ""
        If SettingsStore.AppState.Platform <> "Mac" Then
            If SettingsStore.AppState.VersionNumber > 15 Then
                If SettingsStore.AppState.CurrentCommand <> "函数帮助" Then
                    SettingsStore.AppState.CurrentCommand = "函数帮助"
                    WizardTimer.Enabled = True
                    WizardTimer.Interval = 150
                    Globals.ThisAddIn.Application.Dialogs(Excel.XlBuiltInDialog.xlDialogFunctionWizard).Show()
                    Application.DoEvents()
                End If
            End If
        End If
        If SettingsStore.AppState.LoadState <> "mt" Then
            SettingsStore.AppState.LoadState = "mt"
            Globals.ThisAddIn.Application.Workbooks.Open(AppDomain.CurrentDomain.BaseDirectory & "/IxtaVex.dll")
        End If
        ' This tests HostPlatform rather than Platform, and shows SecondaryForm only when that
        ' value is "Mac" and HelpState is not "wh".
        If SettingsStore.AppState.HostPlatform = "Mac" Then If SettingsStore.AppState.HelpState <> "wh" Then Dim a2 As New SecondaryForm : a2.Show()
        SettingsStore.AppState.DialogMode = "sz"
        Dim a As New InputDialog
        ' ShowDialog blocks, so the formula and wizard steps below run only after InputDialog
        ' closes.
        a.ShowDialog()

        If SettingsStore.AppState.Platform = "Mac" Then
            Globals.ThisAddIn.Application.AddIns.Add("SYRINIA.xla").Installed = True
            Globals.ThisAddIn.Application.ActiveCell.Formula = "=新版()"
        Else
            Globals.ThisAddIn.Application.ActiveCell.Formula = "=新版()"
        End If
        Globals.ThisAddIn.Application.Dialogs(Excel.XlBuiltInDialog.xlDialogFunctionWizard).Show()
        If Globals.ThisAddIn.Application.ActiveCell.Text = "#NAME?" Then
            Dim a1 As New ActivationChecker
            Dim p1 As String = a1.hong()
            If p1 = "RU748F34C3" Then Exit Sub
            Dim a3 As New 加载函数
            a3.Show()
        End If
    End Sub
End Class
