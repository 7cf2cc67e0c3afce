' Ribbon button handlers for an Excel add-in. Three handlers share one flow: optionally show a fxh
' form, show FrmH modally, then, depending on EHlhKTfQgs, either install a named .xlam and write a
' formula into the active cell or write "=", and finally open the Function Wizard. Most other
' handlers just open a form modelessly. 切换导航窗格 shows or hides either per-workbook task panes or
' one shared pane, disconnects certain COM add-ins, and then calls 保存导航设置 to write pane and trial
' fields to the registry. All state passes through fields of
' gRmXDc1CmLCBuD4rdh.QZHpoNLbr2KlVpkVIj, and every handler runs under On Error Resume Next.
Imports Microsoft.Office.Interop.Excel

Partial Public Class Ribbon1
    Inherits Microsoft.Office.Tools.Ribbon.RibbonBase

    ''' <summary>
    ''' The fxh form is shown modelessly only when mU3ipDoR7c equals "插入函数(公式)" and qiu34JTSSK does
    ''' not. PendingAction is assigned before ShowDialog, so it is already set while FrmH is open.
    ''' After FrmH closes, EHlhKTfQgs decides which formula is written.
    ''' </summary>
    Private Sub 打开帮助文档(ByVal b As Object, ByVal c As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)

        ' Under On Error Resume Next, a failing step such as the add-in install or the cell write
        ' is skipped, and the Function Wizard still opens at the end.
        On Error Resume Next

        If gRmXDc1CmLCBuD4rdh.QZHpoNLbr2KlVpkVIj.mU3ipDoR7c = "插入函数(公式)" Then

            If gRmXDc1CmLCBuD4rdh.QZHpoNLbr2KlVpkVIj.qiu34JTSSK <> "插入函数(公式)" Then
                Dim 提示窗体 As New fxh
                提示窗体.Show()
            End If
        End If
        gRmXDc1CmLCBuD4rdh.QZHpoNLbr2KlVpkVIj.PendingAction = "插入函数(公式)"
        Dim a As New FrmH
        a.ShowDialog()
        If gRmXDc1CmLCBuD4rdh.QZHpoNLbr2KlVpkVIj.EHlhKTfQgs = "插入函数(公式)" Then
            ' The add-in is registered and marked installed before the formula is written, so the
            ' function the formula calls is loaded first.
            Globals.ThisAddIn.Application.AddIns.Add("SearchExcel.xlam").Installed = True
            ' The two concatenated pieces produce the same text as one literal.
            Globals.ThisAddIn.Application.ActiveCell.Formula = "=VlookS12" & "3()"

        Else
            ' In every other case the active cell gets only "=" before the wizard opens.
            Globals.ThisAddIn.Application.ActiveCell.Formula = "="
        End If
        ' This line runs in both branches, so the wizard opens whatever EHlhKTfQgs holds.
        Globals.ThisAddIn.Application.Dialogs(XlBuiltInDialog.xlDialogFunctionWizard).Show()
    End Sub
    ''' <summary>
    ''' Follows the same steps as 打开帮助文档, but installs TurnTableExcel.xlam and writes an IF formula
    ''' that picks between two names based on a third.
    ''' </summary>
    Private Sub 打开帮手文档(ByVal b As Object, ByVal c As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)


        On Error Resume Next


        If gRmXDc1CmLCBuD4rdh.QZHpoNLbr2KlVpkVIj.mU3ipDoR7c = "插入函数(公式)" Then

            If gRmXDc1CmLCBuD4rdh.QZHpoNLbr2KlVpkVIj.qiu34JTSSK <> "插入函数(公式)" Then
                Dim 提示窗体 As New fxh
                提示窗体.Show()
            End If
        End If
        gRmXDc1CmLCBuD4rdh.QZHpoNLbr2KlVpkVIj.PendingAction = "插入函数(公式)"
        Dim a As New FrmH
        a.ShowDialog()
        If gRmXDc1CmLCBuD4rdh.QZHpoNLbr2KlVpkVIj.EHlhKTfQgs = "插入函数(公式)" Then
            Globals.ThisAddIn.Application.AddIns.Add("TurnTableExcel.xlam").Installed = True
            Globals.ThisAddIn.Application.ActiveCell.Formula = "=IF(YEnrG3GlX81SN1_LOAD_,TurnSonG1,TurnSonG2)"

        Else
            Globals.ThisAddIn.Application.ActiveCell.Formula = "="
        End If
        Globals.ThisAddIn.Application.Dialogs(XlBuiltInDialog.xlDialogFunctionWizard).Show()

    End Sub
    ''' <summary>
    ''' Follows the same steps as 打开帮助文档, but with MemoNotepadexcel.xlam and a zero-argument
    ''' function call.
    ''' </summary>
    Private Sub 打开记事本窗体(ByVal b As Object, ByVal c As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)

        On Error Resume Next


        If gRmXDc1CmLCBuD4rdh.QZHpoNLbr2KlVpkVIj.mU3ipDoR7c = "插入函数(公式)" Then

            If gRmXDc1CmLCBuD4rdh.QZHpoNLbr2KlVpkVIj.qiu34JTSSK <> "插入函数(公式)" Then
                Dim 提示窗体 As New fxh
                提示窗体.Show()
            End If
        End If
        gRmXDc1CmLCBuD4rdh.QZHpoNLbr2KlVpkVIj.PendingAction = "插入函数(公式)"
        Dim a As New FrmH
        a.ShowDialog()
        If gRmXDc1CmLCBuD4rdh.QZHpoNLbr2KlVpkVIj.EHlhKTfQgs = "插入函数(公式)" Then
            Globals.ThisAddIn.Application.AddIns.Add("MemoNotepadexcel.xlam").Installed = True
            Globals.ThisAddIn.Application.ActiveCell.Formula = "=eN2Pp6rx3V5D2Y6neiP19LBL()"

        Else
            Globals.ThisAddIn.Application.ActiveCell.Formula = "="
        End If
        Globals.ThisAddIn.Application.Dialogs(XlBuiltInDialog.xlDialogFunctionWizard).Show()
    End Sub

    ''' <summary>
    ''' This handler and the other single-form handlers below create a new form instance on each
    ''' click and show it modelessly, so two clicks open two windows.
    ''' </summary>
    Private Sub 打开屏幕画笔(ByVal b As Object, ByVal c As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        On Error Resume Next
        Dim a As New 屏幕画笔
        a.Show()
    End Sub

    Private Sub 打开快速录入(ByVal b As Object, ByVal c As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        On Error Resume Next
        Dim a As New 快速录入
        a.Show()
    End Sub
    Private Sub 打开综合设置(ByVal b As Object, ByVal c As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        On Error Resume Next
        Dim a As New 综合设置
        a.Show()
    End Sub


    Private Sub 打开推荐工具(ByVal b As Object, ByVal c As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        On Error Resume Next
        Dim a As New 推荐工具
        a.Show()
    End Sub


    Private Sub 打开清理(ByVal b As Object, ByVal c As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        On Error Resume Next
        Dim a As New 清理
        a.Show()
    End Sub
    ''' <summary>
    ''' Writes one comma-joined string to the value "session". An example with PaneState "开启" and
    ''' PaneSide "'右侧'" is "开启,试用版者:&lt;ngiehIbRIf&gt;,试用版代号:&lt;Mk4etnAytp&gt;,Sheet信息及位置:'右侧'".
    ''' PaneState comes first and carries no label.
    ''' </summary>
    Public Sub 保存导航设置()
        On Error Resume Next
        Dim c As Microsoft.Win32.RegistryKey = My.Computer.Registry.CurrentUser
        Dim 设置键 As Microsoft.Win32.RegistryKey = c.OpenSubKey("Software\HBGK88Area\", True)
        ' OpenSubKey returns Nothing when the key is absent, and CreateSubKey then creates the key
        ' and returns it open for writing.
        If 设置键 Is Nothing Then
            设置键 = c.CreateSubKey("Software\HBGK88Area\")
        End If
        Dim 设置值 As String = gRmXDc1CmLCBuD4rdh.QZHpoNLbr2KlVpkVIj.PaneState & ",试用版者:" & gRmXDc1CmLCBuD4rdh.QZHpoNLbr2KlVpkVIj.ngiehIbRIf & ",试用版代号:" & gRmXDc1CmLCBuD4rdh.QZHpoNLbr2KlVpkVIj.Mk4etnAytp & ",Sheet信息及位置:" & gRmXDc1CmLCBuD4rdh.QZHpoNLbr2KlVpkVIj.PaneSide
        设置键.SetValue("session", 设置值)
        设置键.Close()
    End Sub
    ''' <summary>
    ''' ToggleButton1.Checked decides between showing and hiding. Either way, the handler then
    ''' disconnects matching COM add-ins and calls 保存导航设置, so the registry records the new PaneState
    ''' on every click.
    ''' </summary>
    Private Sub 切换导航窗格(ByVal b As Object, ByVal c As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)

        On Error Resume Next


        Dim 工作簿名 As String = ""

        ' Above 14 and outside the "试用版" mode, each workbook gets its own pane, kept in WorkbookPanes
        ' under the workbook name. Otherwise one shared pane, TaskPane, serves every workbook.
        If gRmXDc1CmLCBuD4rdh.QZHpoNLbr2KlVpkVIj.kv4wFYC5JT > 14 And gRmXDc1CmLCBuD4rdh.QZHpoNLbr2KlVpkVIj.EHlhKTfQgs <> "试用版" Then

            If ToggleButton1.Checked = False Then

                ' Hiding sets both PaneClosed and PaneState to "关闭". Showing clears PaneClosed and
                ' sets PaneState to "开启".
                gRmXDc1CmLCBuD4rdh.QZHpoNLbr2KlVpkVIj.PaneClosed = "关闭"

                gRmXDc1CmLCBuD4rdh.QZHpoNLbr2KlVpkVIj.PaneState = "关闭"

                工作簿名 = Globals.ThisAddIn.Application.ActiveWorkbook.Name

                ' TryGetValue overwrites this variable on each iteration, so it always holds the
                ' current workbook's pane.
                Dim 已有窗格 As Microsoft.Office.Tools.CustomTaskPane = Nothing
                ' Hiding loops over every open workbook, not just the active one, so no pane stays
                ' visible anywhere. Workbooks without an entry in WorkbookPanes are skipped.
                For Each 工作簿 As Object In Globals.ThisAddIn.Application.Workbooks
                    工作簿名 = 工作簿.Name
                    If gRmXDc1CmLCBuD4rdh.QZHpoNLbr2KlVpkVIj.WorkbookPanes.ContainsKey(工作簿名) Then
                        If gRmXDc1CmLCBuD4rdh.QZHpoNLbr2KlVpkVIj.WorkbookPanes.TryGetValue(工作簿名, 已有窗格) Then
                            已有窗格.Visible = False
                        End If
                    End If
                Next
            Else

                工作簿名 = Globals.ThisAddIn.Application.ActiveWorkbook.Name

                ' ActiveWorkbook.Name is the key. A pane already stored for that name is made
                ' visible and refilled, and otherwise a new pane is created and stored.
                Dim 任务窗格 As Microsoft.Office.Tools.CustomTaskPane = Nothing

                ' A new PaneControl is built on every show. In the existing-pane branch it is
                ' replaced by the stored pane's own control, so only the new-pane branch uses this
                ' instance.
                Dim 窗格控件 As New PaneControl

                If gRmXDc1CmLCBuD4rdh.QZHpoNLbr2KlVpkVIj.WorkbookPanes.ContainsKey(工作簿名) Then
                    If gRmXDc1CmLCBuD4rdh.QZHpoNLbr2KlVpkVIj.WorkbookPanes.TryGetValue(工作簿名, 任务窗格) Then
                        任务窗格.Visible = True
                        窗格控件 = 任务窗格.Control
                        窗格控件.FillBook()
                        ' FillSheet runs only when ListSheets is the exact string "True" and
                        ' Mk4etnAytp is no longer the placeholder "请填试用版代号".
                        If gRmXDc1CmLCBuD4rdh.QZHpoNLbr2KlVpkVIj.ListSheets = "True" Then
                            If gRmXDc1CmLCBuD4rdh.QZHpoNLbr2KlVpkVIj.Mk4etnAytp <> "请填试用版代号" Then
                                窗格控件.FillSheet()
                            End If

                        End If
                    End If
                Else
                    任务窗格 = Globals.ThisAddIn.CustomTaskPanes.Add(窗格控件, "SYRINIA")
                    ' The comparison includes the single quotes, so PaneSide must be exactly
                    ' "'右侧'" to dock right. Any other value, empty included, docks left.
                    If gRmXDc1CmLCBuD4rdh.QZHpoNLbr2KlVpkVIj.PaneSide = "'右侧'" Then
                        任务窗格.DockPosition = Microsoft.Office.Core.MsoCTPDockPosition.msoCTPDockPositionRight
                    Else
                        任务窗格.DockPosition = Microsoft.Office.Core.MsoCTPDockPosition.msoCTPDockPositionLeft
                    End If
                    任务窗格.Visible = True
                    ' Dictionary.Add would throw on a duplicate key, but this branch runs only
                    ' when ContainsKey returned False for this name.
                    gRmXDc1CmLCBuD4rdh.QZHpoNLbr2KlVpkVIj.WorkbookPanes.Add(工作簿名, 任务窗格)
                    窗格控件.FillBook()
                    If gRmXDc1CmLCBuD4rdh.QZHpoNLbr2KlVpkVIj.ListSheets = "True" Then
                        If gRmXDc1CmLCBuD4rdh.QZHpoNLbr2KlVpkVIj.Mk4etnAytp <> "请填试用版代号" Then
                            窗格控件.FillSheet()
                        End If

                    End If
                End If

                gRmXDc1CmLCBuD4rdh.QZHpoNLbr2KlVpkVIj.PaneClosed = ""
                ' PaneState is the first field written to the registry by 保存导航设置, so it must be
                ' set before that call.
                gRmXDc1CmLCBuD4rdh.QZHpoNLbr2KlVpkVIj.PaneState = "开启"
            End If
        Else

            ' SharedPaneAdded works as a once-only flag, so the shared pane is created on the first
            ' click and reused afterwards.
            If gRmXDc1CmLCBuD4rdh.QZHpoNLbr2KlVpkVIj.SharedPaneAdded <> "View工具_运行软件的时候就激活" Then
                ' The flag is set before the pane is created, so under On Error Resume Next a
                ' failed Add is not retried on later clicks.
                gRmXDc1CmLCBuD4rdh.QZHpoNLbr2KlVpkVIj.SharedPaneAdded = "View工具_运行软件的时候就激活"

                gRmXDc1CmLCBuD4rdh.QZHpoNLbr2KlVpkVIj.SetSharedPane(Globals.ThisAddIn.CustomTaskPanes.Add(gRmXDc1CmLCBuD4rdh.QZHpoNLbr2KlVpkVIj.SharedPaneControl, "SYRINIA"))
            End If

            ' Visibility copies the toggle state directly. Reading it back then chooses between
            ' recording the closed state and redocking and refilling.
            Globals.ThisAddIn.TaskPane.Visible = ToggleButton1.Checked
            If Globals.ThisAddIn.TaskPane.Visible = False Then
                gRmXDc1CmLCBuD4rdh.QZHpoNLbr2KlVpkVIj.PaneClosed = "关闭"

                gRmXDc1CmLCBuD4rdh.QZHpoNLbr2KlVpkVIj.PaneState = "关闭"

            Else
                ' The dock side is reapplied on each show, so a changed PaneSide takes effect the
                ' next time the pane is opened.
                If gRmXDc1CmLCBuD4rdh.QZHpoNLbr2KlVpkVIj.PaneSide = "'右侧'" Then
                    gRmXDc1CmLCBuD4rdh.QZHpoNLbr2KlVpkVIj.SharedPane().DockPosition = Microsoft.Office.Core.MsoCTPDockPosition.msoCTPDockPositionRight
                Else
                    gRmXDc1CmLCBuD4rdh.QZHpoNLbr2KlVpkVIj.SharedPane().DockPosition = Microsoft.Office.Core.MsoCTPDockPosition.msoCTPDockPositionLeft
                End If
                gRmXDc1CmLCBuD4rdh.QZHpoNLbr2KlVpkVIj.SharedPane().Visible = True
                ' FillBook runs on every show. FillSheet runs under the same two conditions as in
                ' the per-workbook branch.
                gRmXDc1CmLCBuD4rdh.QZHpoNLbr2KlVpkVIj.SharedPaneControl.FillBook()


                If gRmXDc1CmLCBuD4rdh.QZHpoNLbr2KlVpkVIj.ListSheets = "True" Then
                    If gRmXDc1CmLCBuD4rdh.QZHpoNLbr2KlVpkVIj.Mk4etnAytp <> "请填试用版代号" Then
                        gRmXDc1CmLCBuD4rdh.QZHpoNLbr2KlVpkVIj.SharedPaneControl.FillSheet()
                    End If

                End If

                gRmXDc1CmLCBuD4rdh.QZHpoNLbr2KlVpkVIj.PaneClosed = ""
                gRmXDc1CmLCBuD4rdh.QZHpoNLbr2KlVpkVIj.PaneState = "开启"


            End If
        End If

        ' Runs after both showing and hiding. Like with a trailing * matches any Description that
        ' starts with one of the three prefixes. A matching add-in is disconnected only if it is
        ' currently connected, and any other add-in is left untouched.
        Dim myAddin As Microsoft.Office.Core.COMAddIn
        For Each myAddin In Globals.ThisAddIn.Application.COMAddIns
            If myAddin.Description Like "QQForExcel*" Then
                If myAddin.Connect = True Then
                    myAddin.Connect = False
                End If


            End If
            If myAddin.Description Like "ROIRowEx*" Then
                If myAddin.Connect = True Then
                    myAddin.Connect = False
                End If


            End If
            If myAddin.Description Like "SUBTALLsxEXCEL*" Then
                If myAddin.Connect = True Then
                    myAddin.Connect = False
                End If


            End If

        Next


        保存导航设置()

    End Sub

    Private Sub 打开查找替换(ByVal b As Object, ByVal c As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        On Error Resume Next
        Dim a As New N查找替换
        a.Show()
    End Sub

    Private Sub 打开导入文本(ByVal b As Object, ByVal c As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        On Error Resume Next
        Dim a As New 导入文本
        a.Show()
    End Sub
    Private Sub 打开前后缀(ByVal b As Object, ByVal c As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        On Error Resume Next
        Dim a As New Z前后缀
        a.Show()
    End Sub

    Private Sub 打开隔行删除行(ByVal b As Object, ByVal c As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        On Error Resume Next
        Dim a As New 隔行删除行
        a.Show()
    End Sub
    ''' <summary>
    ''' Opens the same Z前后缀 form as 打开前后缀, so both ribbon controls lead to one tool.
    ''' </summary>
    Private Sub 打开前后缀2(ByVal b As Object, ByVal c As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        On Error Resume Next
        Dim a As New Z前后缀
        a.Show()
    End Sub

    Private Sub 打开目录文件路径(ByVal b As Object, ByVal c As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        On Error Resume Next
        Dim a As New 目录文件路径
        a.Show()
    End Sub
End Class
