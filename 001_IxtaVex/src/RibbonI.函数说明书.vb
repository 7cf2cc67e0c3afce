' Two ribbon click handlers share one flow. Each clears number formats on the selection, loads
' function-description arrays in SettingsStore.AppState from an Access database once, writes a
' placeholder formula into the active cell and opens Excel's Function Wizard on it. Both run under
' On Error Resume Next, so a failing step is skipped and execution continues; Err is tested only
' around the database load. The flags Xiangmu, XLL安装 and Database in AppState are shared by both
' handlers, so the setup done by whichever runs first is skipped by the other. After the wizard
' closes, the active cell's displayed text decides whether ActivationChecker.hong runs and the
' 加载函数 form opens.
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Tools.Ribbon
Imports System.Data.OleDb


Partial Public Class RibbonI
    Inherits RibbonBase


    ''' <summary>
    ''' Handler for the primary button: writes =T() unless FunctionType is "XLL", and reacts to the
    ''' first marker text after the wizard closes.
    ''' </summary>
    Private Sub OnFormulaButtonClick(ByVal sender As Object, ByVal e As RibbonControlEventArgs)
        On Error Resume Next
        ' Applies only to the part of the selection inside the used range; when the two don't
        ' overlap, Intersect gives no range and the resulting error is skipped.
        Globals.ThisAddIn.Application.Intersect(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.ActiveSheet.UsedRange).NumberFormatLocal = ""
        ' Runs only outside XLL mode with Guangxi above 15, and at most once while Xiangmu stays
        ' "Excel"; Timer1 is armed at 150 ms before the wizard is shown.
        If SettingsStore.AppState.FunctionType <> "XLL" Then
            If SettingsStore.AppState.Guangxi > 15 Then
                If SettingsStore.AppState.Xiangmu <> "Excel" Then
                    SettingsStore.AppState.Xiangmu = "Excel"
                    Me.Timer1.Enabled = True
                    Me.Timer1.Interval = 150
                    Globals.ThisAddIn.Application.Dialogs(Excel.XlBuiltInDialog.xlDialogFunctionWizard).Show()
                    Application.DoEvents()
                End If
            End If
        End If

        ' The flag is set before the open call, so a failed open is not retried on the next click.
        If SettingsStore.AppState.XLL安装 <> "是" Then
            SettingsStore.AppState.XLL安装 = "是"
            Globals.ThisAddIn.Application.Workbooks.Open(AppDomain.CurrentDomain.BaseDirectory & "说明书.xlsx")
        End If

        ' The Then branch is empty; loading happens only while Database lacks its marker value.
        If SettingsStore.AppState.Database = "已更新" Then
        Else
            ' Drops errors left by the steps above so the Err checks below reflect only the
            ' database load.
            Err.Clear()
            Dim folder As String = AppDomain.CurrentDomain.BaseDirectory
            Dim constring As String
            ' Jet 4.0 is used when the caption starts with "Microsoft Office Excel", and otherwise
            ' unless Guangxi is above 11, in which case ACE 12.0 opens the same Database.mdb.
            If Globals.ThisAddIn.Application.Caption Like "Microsoft Office Excel*" Then
                constring = "provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & folder & "Database.mdb"
            Else
                If SettingsStore.AppState.Guangxi > 11 Then
                    constring = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & folder & "Database.mdb"
                Else
                    constring = "provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & folder & "Database.mdb"
                End If

            End If
            Dim cn1 As New OleDbConnection(constring)
            Dim strsql As String
            cn1.Open() '連線
            Dim DA1 As OleDbDataAdapter
            Dim DS1 As DataSet
            strsql = String.Empty
            ' The table name comes from MarkGenerator; ordering by 序列 makes array index i follow
            ' that column.
            strsql = "SELECT * FROM " & MarkGenerator() & " ORDER BY 序列 "
            DA1 = New OleDbDataAdapter(strsql, cn1)
            DS1 = New DataSet
            '將資料表中的內容填入DS1中
            DA1.Fill(DS1)
            Dim i As Integer
            Dim funcName, sameFunc, kind, addition, core As String
            ' Reads a fixed 422 rows, taking columns 0, 1, 2, 3 and 5. If the table has only 300
            ' rows, reading row 300 raises an error, the loop exits with indexes 0 to 299 filled,
            ' and Database stays unset so the next click reloads.
            For i = 0 To 421
                funcName = CStr(DS1.Tables(0).Rows(i).Item(0))
                sameFunc = CStr(DS1.Tables(0).Rows(i).Item(1))
                kind = CStr(DS1.Tables(0).Rows(i).Item(2))
                addition = CStr(DS1.Tables(0).Rows(i).Item(3))
                core = CStr(DS1.Tables(0).Rows(i).Item(5))
                ' The test follows all five reads, so a row that fails partway is never partly
                ' stored.
                If Err.Number <> 0 Then Exit For
                SettingsStore.AppState.Functionname(i) = funcName
                SettingsStore.AppState.Samefun(i) = sameFunc
                SettingsStore.AppState.Kindss(i) = kind
                SettingsStore.AppState.Tianjia(i) = addition
                SettingsStore.AppState.Haixin(i) = core
            Next
            cn1.Close()
            ' Set only when every step above worked, so a failed load is tried again.
            If Err.Number = 0 Then SettingsStore.AppState.Database = "已更新"
        End If

        ' In XLL mode the cell gets =SYRINIA(), otherwise the placeholder, so the wizard opens on
        ' that function.
        If SettingsStore.AppState.FunctionType = "XLL" Then
            ' The XLL route installs SYRINIA.xla before the cell can use SYRINIA().
            Globals.ThisAddIn.Application.AddIns.Add("SYRINIA.xla").Installed = True
            Globals.ThisAddIn.Application.ActiveCell.Formula = "=SYRINIA()"
        Else
            Globals.ThisAddIn.Application.ActiveCell.Formula = "=T()"
        End If

        Globals.ThisAddIn.Application.Dialogs(Excel.XlBuiltInDialog.xlDialogFunctionWizard).Show()
        ' The marker text is compared with what the cell displays after the wizard closes; a
        ' "Login" result from hong ends the handler before the form opens.
        If Globals.ThisAddIn.Application.ActiveCell.Text = "SYRINIA!N3nn5ce" Then
            Dim Key As New ActivationChecker
            Dim result As String = Key.hong()
            If result = "Login" Then
                Exit Sub
            End If
            Dim aFm As 加载函数 = New 加载函数()
            aFm.Show()


        End If


    End Sub

    ''' <summary>
    ''' Handler for the alternate button: same steps as OnFormulaButtonClick, but the non-XLL
    ''' placeholder is =P() and a different marker text triggers the form.
    ''' </summary>
    Private Sub OnFormulaButtonAltClick(ByVal sender As Object, ByVal e As RibbonControlEventArgs)
        On Error Resume Next
        Globals.ThisAddIn.Application.Intersect(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.ActiveSheet.UsedRange).NumberFormatLocal = ""
        If SettingsStore.AppState.FunctionType <> "XLL" Then
            If SettingsStore.AppState.Guangxi > 15 Then
                If SettingsStore.AppState.Xiangmu <> "Excel" Then
                    SettingsStore.AppState.Xiangmu = "Excel"
                    Me.Timer1.Enabled = True
                    Me.Timer1.Interval = 150
                    Globals.ThisAddIn.Application.Dialogs(Excel.XlBuiltInDialog.xlDialogFunctionWizard).Show()
                    Application.DoEvents()
                End If
            End If
        End If
        If SettingsStore.AppState.XLL安装 <> "是" Then
            SettingsStore.AppState.XLL安装 = "是"
            Globals.ThisAddIn.Application.Workbooks.Open(AppDomain.CurrentDomain.BaseDirectory & "说明书.xlsx")
        End If
        ' Shares the Database flag with the primary handler, so a load done by either click is
        ' skipped here.
        If SettingsStore.AppState.Database = "已更新" Then
        Else
            Err.Clear()
            Dim folder As String = AppDomain.CurrentDomain.BaseDirectory
            Dim constring As String
            If Globals.ThisAddIn.Application.Caption Like "Microsoft Office Excel*" Then
                constring = "provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & folder & "Database.mdb"
            Else
                If SettingsStore.AppState.Guangxi > 11 Then
                    constring = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & folder & "Database.mdb"
                Else
                    constring = "provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & folder & "Database.mdb"
                End If

            End If
            Dim cn1 As New OleDbConnection(constring)
            Dim strsql As String
            cn1.Open() '連線
            Dim DA1 As OleDbDataAdapter
            Dim DS1 As DataSet
            strsql = String.Empty
            strsql = "SELECT * FROM " & MarkGenerator() & " ORDER BY 序列 "
            DA1 = New OleDbDataAdapter(strsql, cn1)
            DS1 = New DataSet
            '將資料表中的內容填入DS1中
            DA1.Fill(DS1)
            Dim i As Integer
            Dim funcName, sameFunc, kind, addition, core As String
            ' Same fixed 422-row read as the primary handler; running out of rows exits early and
            ' leaves the flag unset.
            For i = 0 To 421
                funcName = CStr(DS1.Tables(0).Rows(i).Item(0))
                sameFunc = CStr(DS1.Tables(0).Rows(i).Item(1))
                kind = CStr(DS1.Tables(0).Rows(i).Item(2))
                addition = CStr(DS1.Tables(0).Rows(i).Item(3))
                core = CStr(DS1.Tables(0).Rows(i).Item(5))
                If Err.Number <> 0 Then Exit For
                SettingsStore.AppState.Functionname(i) = funcName
                SettingsStore.AppState.Samefun(i) = sameFunc
                SettingsStore.AppState.Kindss(i) = kind
                SettingsStore.AppState.Tianjia(i) = addition
                SettingsStore.AppState.Haixin(i) = core
            Next
            cn1.Close()
            If Err.Number = 0 Then SettingsStore.AppState.Database = "已更新"
        End If
        If SettingsStore.AppState.FunctionType = "XLL" Then
            Globals.ThisAddIn.Application.AddIns.Add("SYRINIA.xla").Installed = True
            Globals.ThisAddIn.Application.ActiveCell.Formula = "=SYRINIA()"
        Else
            Globals.ThisAddIn.Application.ActiveCell.Formula = "=P()"
        End If
        Globals.ThisAddIn.Application.Dialogs(Excel.XlBuiltInDialog.xlDialogFunctionWizard).Show()
        ' Only this marker text leads to the activation check and the 加载函数 form; any other
        ' displayed text ends the handler.
        If Globals.ThisAddIn.Application.ActiveCell.Text = "SYRINIA!@Exceclc" Then
            Dim Key As New ActivationChecker
            Dim result As String = Key.hong()
            If result = "Login" Then
                Exit Sub
            End If
            Dim aMain As 加载函数 = New 加载函数()
            aMain.Show()
        End If
    End Sub


End Class
