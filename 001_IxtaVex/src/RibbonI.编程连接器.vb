' Two ribbon click handlers clear the number format on the selected cells. They then either take a
' limited path that only opens Excel's function wizard, or write a formula into the active cell
' that calls an .xla add-in's AddConnector macro. Flags on SettingsStore.AppState make some steps
' happen only once. After the wizard closes, the active cell's displayed text decides whether
' ActivationChecker is consulted and the 加载函数 form is shown.
Imports Microsoft.Office.Tools.Ribbon
Imports Microsoft.Office.Interop

Partial Public Class RibbonI
    Inherits Microsoft.Office.Tools.Ribbon.RibbonBase

    '处理界面按钮事件
    Private Sub OnInsertFormulaClick2(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
' With this in place, any failing step is skipped and the handler carries on, for example an
' Intersect that returns Nothing when the selection lies outside the sheet columns.
On Error Resume Next
        ' Cells(1, 16384) is the last worksheet column, so removing "1" and "$" from its address
        ' "$XFD$1" gives Columns("A:XFD"). Intersecting with the selection limits the format reset
        ' to the selected cells.
        Globals.ThisAddIn.Application.Intersect(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.ActiveSheet.Columns("A:" + Replace(Replace(Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 16384).Address, "1", ""), "$", ""))).NumberFormatLocal = ""
        '控制按钮
        If SettingsStore.AppState.ZT_CZAN <> "有效" Then
            ' When ZT_CZAN is not "有效" and time exceeds 15, the handler always exits below. The
            ' anniuzl flag only ensures the timer start and wizard display happen on the first
            ' such click.
            If SettingsStore.AppState.time > 15 Then
                If SettingsStore.AppState.anniuzl <> "打开" Then
                    SettingsStore.AppState.anniuzl = "打开"
                    WizardTimer.Enabled = True
                    WizardTimer.Interval = 150
                    Globals.ThisAddIn.Application.Dialogs(Excel.XlBuiltInDialog.xlDialogFunctionWizard).Show()
                    System.Windows.Forms.Application.DoEvents()
                End If
                Exit Sub
            End If
        End If
        ' QNL stops 设置函数.xls from being opened again on later clicks.
        If SettingsStore.AppState.QNL <> "打开" Then
            SettingsStore.AppState.QNL = "打开"
            Globals.ThisAddIn.Application.Workbooks.Open(System.AppDomain.CurrentDomain.BaseDirectory + "设置函数.xls")
        End If
        If SettingsStore.AppState.ZT_CZAN = "有效" Then
            Globals.ThisAddIn.Application.AddIns.Add("编程连接器.xla").Installed = True
            ' The macro argument is two concatenated halves of the phrase, repeated twice.
            Globals.ThisAddIn.Application.ActiveCell.Formula = "=VBA.Application.Run(""编程连接器.xla!AddConnector"",""远山示例科技通过青禾""&""信息公司授权""&""远山示例科技通过青禾""&""信息公司授权"")"
        Else
            Globals.ThisAddIn.Application.ActiveCell.Formula = "=VBA.Application.Run(""编程连接器.xla!AddConnector"",""没有资源请联系：010-55500000"")"
        End If
        Globals.ThisAddIn.Application.Dialogs(Excel.XlBuiltInDialog.xlDialogFunctionWizard).Show()
        ' This comparison uses the phrase only once, so it matches only when AddConnector's result
        ' displays exactly that text.
        If (Globals.ThisAddIn.Application.ActiveCell.Text = "远山示例科技通过青禾信息公司授权") Then
            Dim aaa As New ActivationChecker
            Dim bbb As String = aaa.hong
            ' Stops when hong returns the same message used as the fallback formula's argument.
            ' Otherwise the 加载函数 form opens.
            If bbb = "没有资源请联系：010-55500000" Then
                Exit Sub
            End If
            Dim ccc As New 加载函数
            ccc.Show()
        End If
    End Sub

    ''' <summary>
    ''' Same flow as the handler above, except the valid branch installs and calls 编程连接器增强版.xla. The
    ''' fallback formula still calls 编程连接器.xla.
    ''' </summary>
    Private Sub OnAltInsertFormulaClick(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
On Error Resume Next
        Globals.ThisAddIn.Application.Intersect(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.ActiveSheet.Columns("A:" + Replace(Replace(Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 16384).Address, "1", ""), "$", ""))).NumberFormatLocal = ""
        '控制按钮
        If SettingsStore.AppState.ZT_CZAN <> "有效" Then
            If SettingsStore.AppState.time > 15 Then
                If SettingsStore.AppState.anniuzl <> "打开" Then
                    SettingsStore.AppState.anniuzl = "打开"
                    WizardTimer.Enabled = True
                    WizardTimer.Interval = 150
                    Globals.ThisAddIn.Application.Dialogs(Excel.XlBuiltInDialog.xlDialogFunctionWizard).Show()
                    System.Windows.Forms.Application.DoEvents()
                End If
                Exit Sub
            End If
        End If
        '控制软件
        If SettingsStore.AppState.QNL <> "打开" Then
            SettingsStore.AppState.QNL = "打开"
            Globals.ThisAddIn.Application.Workbooks.Open(System.AppDomain.CurrentDomain.BaseDirectory + "设置函数.xls")
        End If
        If SettingsStore.AppState.ZT_CZAN = "有效" Then
            Globals.ThisAddIn.Application.AddIns.Add("编程连接器增强版.xla").Installed = True
            Globals.ThisAddIn.Application.ActiveCell.Formula = "=VBA.Application.Run(""编程连接器增强版.xla!AddConnector"",""远山示例科技通过青禾""&""信息公司授权""&""远山示例科技通过青禾""&""信息公司授权"")"
        Else
            Globals.ThisAddIn.Application.ActiveCell.Formula = "=VBA.Application.Run(""编程连接器.xla!AddConnector"",""没有资源请联系：010-55500000"")"
        End If
        Globals.ThisAddIn.Application.Dialogs(Excel.XlBuiltInDialog.xlDialogFunctionWizard).Show()
        If (Globals.ThisAddIn.Application.ActiveCell.Text = "远山示例科技通过青禾信息公司授权") Then
            Dim aaa As New ActivationChecker
            Dim bbb As String = aaa.hong
            If bbb = "没有资源请联系：010-55500000" Then
                Exit Sub
            End If
            Dim ccc As New 加载函数
            ccc.Show()
        End If
    End Sub
End Class
