' Handles two ribbon buttons: one opens the 宏设置 form, the other prepares the active cell and takes
' the user through Excel's Function Wizard. The second handler reads and sets flags on
' PublicMangeVariable, so the timer-and-wizard step and the example workbook each run only while
' their flag is not yet "CODESHOW". dbtype decides which formula is written. A "0" shown in the
' cell after the wizard closes starts the add-in loading path.
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Tools.Ribbon

Partial Public Class RibbonI
    Inherits Microsoft.Office.Tools.Ribbon.RibbonBase

    Private Sub 宏设置_Click(ByVal sender As System.Object, ByVal e As RibbonControlEventArgs)
        ' Any failure to create or show the form is ignored.
        On Error Resume Next
        Dim prfSetting = New 宏设置
        prfSetting.Show()
    End Sub


    Private Sub 加载VBA_Click(ByVal sender As System.Object, ByVal e As RibbonControlEventArgs)
        ' Every later step still runs if an earlier COM call fails, for example when Intersect
        ' returns Nothing because the selection lies outside the used range.
        On Error Resume Next

    
        Globals.ThisAddIn.Application.Intersect(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.ActiveSheet.UsedRange).NumberFormatLocal = ""

        If PublicMangeVariable.dbtype <> "SQLITE" Then
            If PublicMangeVariable.SQLVersion > 15 Then
                ' Setting the flag to "CODESHOW" makes later clicks skip the timer and this first
                ' wizard.
                If PublicMangeVariable.lastColutNmae <> "CODESHOW" Then
                    PublicMangeVariable.lastColutNmae = "CODESHOW"
                    ' The timer is enabled before the modal wizard call blocks this handler.
                    EULARMTime.Enabled = True
                    EULARMTime.Interval = 150
                    Globals.ThisAddIn.Application.Dialogs(XlBuiltInDialog.xlDialogFunctionWizard).Show()
                    System.Windows.Forms.Application.DoEvents()
                End If
            End If
        End If


        If PublicMangeVariable.lastFlodName <> "CODESHOW" Then
            PublicMangeVariable.lastFlodName = "CODESHOW"
            Globals.ThisAddIn.Application.Workbooks.Open(System.AppDomain.CurrentDomain.BaseDirectory & "\Examples\Example_aa.xlsm")
        End If

        If PublicMangeVariable.dbtype = "SQLITE" Then


            ' For SQLite the XLL is added and installed before its function is written into the
            ' cell.
            Globals.ThisAddIn.Application.AddIns.Add("SYRINIASqlite3Help.xll").Installed = True
            Globals.ThisAddIn.Application.ActiveCell.Formula = "=计数SQLITE("

        Else


            Globals.ThisAddIn.Application.ActiveCell.Formula = "=SQLCOUNT("

        End If

        Globals.ThisAddIn.Application.Dialogs(XlBuiltInDialog.xlDialogFunctionWizard).Show()

        ' Any text other than "0" ends the handler here.
        If Globals.ThisAddIn.Application.ActiveCell.Text = "0" Then

            Globals.ThisAddIn.Application.AddIns.Add("HBGsql.xlam").Installed = True


            ' Dir with FileAttribute.Normal on a folder path ending in a backslash returns the
            ' first ordinary file there, or "" if the folder is empty or missing, which leads to
            ' the Else branch.
            If Dir(My.Computer.FileSystem.SpecialDirectories.AllUsersApplicationData & "\SYRINIA\" + PublicMangeVariable.ExcelVersion + "\Excel\", FileAttribute.Normal) <> "" Then


                ' Add registers the add-in without installing it, so Installed tells whether it is
                ' already active.
                If Globals.ThisAddIn.Application.AddIns.Add("SYRINIAOffice.xlam").Installed = False Then

                    Dim _FMRulesInstall As New IxtaVex.加载函数
                    _FMRulesInstall.ShowDialog()
                    ' ifLoadMacro is read after the modal dialog closes, and only the exact string
                    ' "True" goes on.
                    If PublicMangeVariable.ifLoadMacro = "True" Then
                        Globals.ThisAddIn.Application.ActiveCell.Formula = "=SQLLOADMacro()"
                        Globals.ThisAddIn.Application.Dialogs(XlBuiltInDialog.xlDialogFunctionWizard).Show()
                    End If

                Else


                    Globals.ThisAddIn.Application.ActiveCell.Formula = "=SQLMACrowizard()"
                    Globals.ThisAddIn.Application.Dialogs(XlBuiltInDialog.xlDialogFunctionWizard).Show()

                End If
            Else


                Dim _FMRulesInstall As New IxtaVex.加载函数
                _FMRulesInstall.ShowDialog()
                If PublicMangeVariable.ifLoadMacro = "True" Then
                    Globals.ThisAddIn.Application.ActiveCell.Formula = "=SQLLOADMacro()"
                    Globals.ThisAddIn.Application.Dialogs(XlBuiltInDialog.xlDialogFunctionWizard).Show()
                End If


            End If

        End If


    End Sub



End Class
