' Ribbon click handlers for an Excel add-in, each opening a tool window. Most handlers create a
' fresh form and show it non-modally, so every click opens another instance. The comment handler
' and most of the 替换 handlers first store the clipboard text and the active cell's formula in the
' shared SettingsStore.AppState, and send Esc when that formula contains the clipboard text. The
' form those handlers open can then read both values. Every handler starts with On Error Resume
' Next, so any failing statement is skipped and execution continues with the next one.
Imports Microsoft.Office.Tools.Ribbon

Partial Public Class RibbonI
    Inherits Microsoft.Office.Tools.Ribbon.RibbonBase

#Region "批注"

    '× 批注
    Private Sub ShowCommentTool(ByVal b As System.Object, ByVal c As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        ' Because errors are skipped, a read that fails on the next lines leaves the field
        ' unchanged. For example, reading ActiveCell.Formula with no workbook open fails this way.
        ' The form is still created and shown afterwards.
        On Error Resume Next

        ' The field is set to empty before the read. If GetText fails and its assignment is
        ' skipped, the field holds "" rather than text left over from an earlier click, and the
        ' empty-clipboard guard below then skips the Esc step.
        SettingsStore.AppState.Query粘贴板 = ""
        SettingsStore.AppState.Query粘贴板 = System.Windows.Forms.Clipboard.GetText()
        SettingsStore.AppState.Query编辑内容 = ""
        ' Formula gives the cell's text as typed, so a cell holding =A1&"abc" yields that whole
        ' formula string, not its result.
        SettingsStore.AppState.Query编辑内容 = Globals.ThisAddIn.Application.ActiveCell.Formula
        ' This guard matters because an empty clipboard is found in any cell text and would
        ' always send Esc.
        If SettingsStore.AppState.Query粘贴板 <> "" Then
            ' The clipboard text is looked for as it is, so ?, *, # or [ in it match only
            ' themselves.
            If InStr(SettingsStore.AppState.Query编辑内容, SettingsStore.AppState.Query粘贴板) > 0 Then
                ' SendKeys.Send queues Esc for the window that has focus. DoEvents lets the key be
                ' processed before the form below is created, so the key does not reach the new
                ' window. For example, clipboard "abc" and formula ="xabcx" give an InStr result
                ' of 4, which is above 0, so Esc is sent.
                System.Windows.Forms.SendKeys.Send("{ESC}")
                System.Windows.Forms.Application.DoEvents()
            End If
        End If

        ' Show opens the form non-modally and returns at once. The form stays open after this
        ' local goes out of scope, and a second click opens a second window.
        Dim FORM As New N批注()
        FORM.Show()
    End Sub

#End Region

#Region "填充"

    '× 填充||填充空白行
    Private Sub ShowFillBlankRowsTool(ByVal b As System.Object, ByVal c As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        On Error Resume Next
        ' The fill and delete-row tools open their forms directly. They do not capture the
        ' clipboard or the cell formula, so AppState keeps whatever an earlier handler stored.
        Dim FORM As New 填充空白行()
        FORM.Show()
    End Sub
    '× 填充||删除空白行
    Private Sub ShowDeleteBlankRowsTool(ByVal b As System.Object, ByVal c As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        On Error Resume Next
        Dim FORM As New 删除空白行()
        FORM.Show()
    End Sub
    '× 填充||删除重复行
    Private Sub ShowDeleteDuplicateRowsTool(ByVal b As System.Object, ByVal c As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        On Error Resume Next
        Dim FORM As New 删除重复行()
        FORM.Show()
    End Sub
    ''' <summary>
    ''' This handler reuses the single form kept in AppState.内容填充窗体 instead of creating one. If that
    ''' field is Nothing or the form was disposed, the calls fail and are skipped, so nothing
    ''' appears.
    ''' </summary>
    Private Sub BringWindowToFront2(ByVal b As System.Object, ByVal c As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        On Error Resume Next
        SettingsStore.AppState.内容填充窗体.Show()
        ' Setting TopMost to True and then back to False lifts the window above others once,
        ' without leaving it pinned on top.
        SettingsStore.AppState.内容填充窗体.TopMost = True
        SettingsStore.AppState.内容填充窗体.TopMost = False
    End Sub

#End Region

#Region "插入"

    '× 插入||等距插入行
    Private Sub ShowEqualSpacingInsertTool(ByVal b As System.Object, ByVal c As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        On Error Resume Next
        Dim FORM As New 等距插入行()
        FORM.Show()
    End Sub
    '× 插入||分类插入行
    Private Sub ShowGroupInsertRowsTool(ByVal b As System.Object, ByVal c As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        On Error Resume Next
        Dim FORM As New 分类插入行()
        FORM.Show()
    End Sub
    '× 插入||填充插入行
    Private Sub ShowFillInsertRowsTool(ByVal b As System.Object, ByVal c As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        On Error Resume Next
        Dim FORM As New 填充插入行()
        FORM.Show()
    End Sub
    '× 插入||填充颜色行
    Private Sub ShowFillColorRowsTool(ByVal b As System.Object, ByVal c As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        On Error Resume Next
        Dim FORM As New 填充颜色行()
        FORM.Show()
    End Sub

#End Region

#Region "导出"

    '× 导出||导出工作表
    Private Sub ShowExportSheetsTool(ByVal b As System.Object, ByVal c As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        On Error Resume Next
        Dim FORM As New 导出工作表()
        FORM.Show()
    End Sub
    '×|| 导出图片
    Private Sub ShowExportPicturesTool(ByVal b As System.Object, ByVal c As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        On Error Resume Next

        ' Only this exact string selects 导出图片W. Any other value opens 导出图片, including an empty
        ' value or Nothing, since VB treats Nothing as equal to "".
        If SettingsStore.AppState.Start反馈类型 = "直接导出图片" Then

            Dim form As New 导出图片W()
            form.Show()
        Else
            Dim form As New 导出图片()
            form.Show()
        End If
    End Sub

#End Region

#Region "合并"

    '× 合并||合并工作簿
    Private Sub ShowMergeWorkbooksTool(ByVal b As System.Object, ByVal c As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        On Error Resume Next
        ' Sheet and workbook merge tools open their forms directly, with no clipboard or formula
        ' capture.
        Dim FORM As New 合并工作簿()
        FORM.Show()
    End Sub
    '× 合并||合并工作表
    Private Sub ShowMergeSheetsTool(ByVal b As System.Object, ByVal c As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        On Error Resume Next
        Dim FORM As New 合并工作表()
        FORM.Show()
    End Sub
    '× 合并||合并同名表
    Private Sub ShowMergeSameNameSheetsTool(ByVal b As System.Object, ByVal c As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        On Error Resume Next
        Dim FORM As New 合并同名表()
        FORM.Show()
    End Sub
#End Region

#Region "排序"

    '× 排序||排序工作表
    Private Sub ShowSortSheetTool(ByVal b As System.Object, ByVal c As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        On Error Resume Next
        Dim FORM As New 排序工作表()
        FORM.Show()
    End Sub
    '× 排序||移动工作表
    Private Sub ShowMoveSheetTool(ByVal b As System.Object, ByVal c As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        On Error Resume Next
        Dim FORM As New 移动工作表()
        FORM.Show()
    End Sub
    '× 排序||克隆工作表
    Private Sub ShowCloneSheetTool(ByVal b As System.Object, ByVal c As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        On Error Resume Next
        Dim FORM As New 克隆工作表()
        FORM.Show()
    End Sub

#End Region

#Region "替换"

    '×替换||前后缀
    Private Sub ShowAddPrefixSuffixTool(ByVal b As System.Object, ByVal c As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        On Error Resume Next

        ' The same clipboard and formula capture as the comment handler, with the same
        ' blank-then-read order. Here it runs before C添加前后缀 opens.
        SettingsStore.AppState.Query粘贴板 = ""
        SettingsStore.AppState.Query粘贴板 = System.Windows.Forms.Clipboard.GetText()
        SettingsStore.AppState.Query编辑内容 = ""
        SettingsStore.AppState.Query编辑内容 = Globals.ThisAddIn.Application.ActiveCell.Formula
        If SettingsStore.AppState.Query粘贴板 <> "" Then
            If InStr(SettingsStore.AppState.Query编辑内容, SettingsStore.AppState.Query粘贴板) > 0 Then
                System.Windows.Forms.SendKeys.Send("{ESC}")
                System.Windows.Forms.Application.DoEvents()
            End If
        End If

        Dim FORM As New C添加前后缀()
        FORM.Show()
    End Sub

    '×替换||替换删除字符
    Private Sub ShowReplaceDeleteCharsTool(ByVal b As System.Object, ByVal c As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        On Error Resume Next

        ' The capture is repeated here so C替换删除字符 sees the clipboard and cell text current at this
        ' click, not values from an earlier handler.
        SettingsStore.AppState.Query粘贴板 = ""
        SettingsStore.AppState.Query粘贴板 = System.Windows.Forms.Clipboard.GetText()
        SettingsStore.AppState.Query编辑内容 = ""
        SettingsStore.AppState.Query编辑内容 = Globals.ThisAddIn.Application.ActiveCell.Formula
        If SettingsStore.AppState.Query粘贴板 <> "" Then
            If InStr(SettingsStore.AppState.Query编辑内容, SettingsStore.AppState.Query粘贴板) > 0 Then
                System.Windows.Forms.SendKeys.Send("{ESC}")
                System.Windows.Forms.Application.DoEvents()
            End If
        End If

        Dim FORM As New C替换删除字符()
        FORM.Show()

    End Sub

    '×替换||名称加序号
    Private Sub ShowNameWithSequenceTool(ByVal b As System.Object, ByVal c As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        On Error Resume Next

        ' This repeats the capture and Esc check before C名称加序号 is created. The form is built only
        ' after DoEvents has handled the Esc.
        SettingsStore.AppState.Query粘贴板 = ""
        SettingsStore.AppState.Query粘贴板 = System.Windows.Forms.Clipboard.GetText()
        SettingsStore.AppState.Query编辑内容 = ""
        SettingsStore.AppState.Query编辑内容 = Globals.ThisAddIn.Application.ActiveCell.Formula
        If SettingsStore.AppState.Query粘贴板 <> "" Then
            If InStr(SettingsStore.AppState.Query编辑内容, SettingsStore.AppState.Query粘贴板) > 0 Then
                System.Windows.Forms.SendKeys.Send("{ESC}")
                System.Windows.Forms.Application.DoEvents()
            End If
        End If

        Dim FORM As New C名称加序号()
        FORM.Show()
    End Sub

    '×替换||直接输入替换
    Private Sub ShowCellContentTool(ByVal b As System.Object, ByVal c As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        On Error Resume Next

        ' Same capture and conditional Esc; when the clipboard is empty, C单元格内容 opens without any
        ' key being sent.
        SettingsStore.AppState.Query粘贴板 = ""
        SettingsStore.AppState.Query粘贴板 = System.Windows.Forms.Clipboard.GetText()
        SettingsStore.AppState.Query编辑内容 = ""
        SettingsStore.AppState.Query编辑内容 = Globals.ThisAddIn.Application.ActiveCell.Formula
        If SettingsStore.AppState.Query粘贴板 <> "" Then
            If InStr(SettingsStore.AppState.Query编辑内容, SettingsStore.AppState.Query粘贴板) > 0 Then
                System.Windows.Forms.SendKeys.Send("{ESC}")
                System.Windows.Forms.Application.DoEvents()
            End If
        End If

        Dim FORM As New C单元格内容()
        FORM.Show()
    End Sub

    '×替换||自定义命名
    Private Sub ShowCustomNamingTool(ByVal b As System.Object, ByVal c As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        ' Unlike the other handlers in this region, this one skips the clipboard capture. C自定义命名
        ' opens with AppState's query fields left as the last capturing handler set them.
        On Error Resume Next
        Dim FORM As New C自定义命名()
        FORM.Show()
    End Sub

    '×替换||工作表重命名
    Private Sub ShowRenameSheetTool(ByVal b As System.Object, ByVal c As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        On Error Resume Next

        ' The capture runs even for sheet renaming. Both fields are refreshed before C工作表重命名
        ' opens.
        SettingsStore.AppState.Query粘贴板 = ""
        SettingsStore.AppState.Query粘贴板 = System.Windows.Forms.Clipboard.GetText()
        SettingsStore.AppState.Query编辑内容 = ""
        SettingsStore.AppState.Query编辑内容 = Globals.ThisAddIn.Application.ActiveCell.Formula
        If SettingsStore.AppState.Query粘贴板 <> "" Then
            If InStr(SettingsStore.AppState.Query编辑内容, SettingsStore.AppState.Query粘贴板) > 0 Then
                System.Windows.Forms.SendKeys.Send("{ESC}")
                System.Windows.Forms.Application.DoEvents()
            End If
        End If

        Dim FORM As New C工作表重命名()
        FORM.Show()
    End Sub

    '×替换||前后缀
    Private Sub ShowPrefixSuffixTool(ByVal b As System.Object, ByVal c As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        On Error Resume Next

        ' This handler shares the 前后缀 label with ShowAddPrefixSuffixTool but opens W前后缀 instead of
        ' C添加前后缀. Both run the same capture first.
        SettingsStore.AppState.Query粘贴板 = ""
        SettingsStore.AppState.Query粘贴板 = System.Windows.Forms.Clipboard.GetText()
        SettingsStore.AppState.Query编辑内容 = ""
        SettingsStore.AppState.Query编辑内容 = Globals.ThisAddIn.Application.ActiveCell.Formula
        If SettingsStore.AppState.Query粘贴板 <> "" Then
            If InStr(SettingsStore.AppState.Query编辑内容, SettingsStore.AppState.Query粘贴板) > 0 Then
                System.Windows.Forms.SendKeys.Send("{ESC}")
                System.Windows.Forms.Application.DoEvents()
            End If
        End If

        Dim FORM As New W前后缀()
        FORM.Show()
    End Sub

    '×替换||替换
    Private Sub ShowReplaceTool(ByVal b As System.Object, ByVal c As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        On Error Resume Next

        ' The last capturing handler follows the same steps, refreshing both fields and sending
        ' Esc on a match, before W替换 opens.
        SettingsStore.AppState.Query粘贴板 = ""
        SettingsStore.AppState.Query粘贴板 = System.Windows.Forms.Clipboard.GetText()
        SettingsStore.AppState.Query编辑内容 = ""
        SettingsStore.AppState.Query编辑内容 = Globals.ThisAddIn.Application.ActiveCell.Formula
        If SettingsStore.AppState.Query粘贴板 <> "" Then
            If InStr(SettingsStore.AppState.Query编辑内容, SettingsStore.AppState.Query粘贴板) > 0 Then
                System.Windows.Forms.SendKeys.Send("{ESC}")
                System.Windows.Forms.Application.DoEvents()
            End If
        End If

        Dim FORM As New W替换()
        FORM.Show()
    End Sub
#End Region

#Region "特殊"
    '×特殊||TA4图
    Private Sub ShowA4PageTool(ByVal b As System.Object, ByVal c As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        On Error Resume Next
        ' The 特殊 tools open their forms directly, with no clipboard capture.
        Dim FORM As New TA4图()
        FORM.Show()
    End Sub
    '×特殊||比例缩放
    Private Sub ShowScaleTool(ByVal b As System.Object, ByVal c As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        On Error Resume Next
        Dim FORM As New T比例缩放()
        FORM.Show()
    End Sub
    '×特殊||单元格行高
    Private Sub ShowCellRowHeightTool(ByVal b As System.Object, ByVal c As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        On Error Resume Next
        Dim FORM As New T单元格行高()
        FORM.Show()
    End Sub
    '×特殊||填满单元格
    Private Sub ShowFillCellsTool(ByVal b As System.Object, ByVal c As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        On Error Resume Next
        Dim FORM As New T填满单元格()
        FORM.Show()
    End Sub
    '×特殊||图片批注
    Private Sub ShowPictureCommentTool(ByVal b As System.Object, ByVal c As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        On Error Resume Next
        Dim FORM As New 图片批注()
        FORM.Show()
    End Sub
    '×特殊||TSC
    Private Sub ShowTscTool(ByVal b As System.Object, ByVal c As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        On Error Resume Next
        Dim FORM As New TSC()
        FORM.Show()
    End Sub
#End Region

#Region "新整理"

    '× 新整理||移动合并
    Private Sub ShowMergeCellsTool(ByVal b As System.Object, ByVal c As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        ' The cell merge and split tools below each create a new form on every click, so repeated
        ' clicks stack windows.
        On Error Resume Next
        Dim FORM As New 合并单元格()
        FORM.Show()
    End Sub
    '× 新整理||拆分单元格
    Private Sub ShowSplitCellsTool(ByVal b As System.Object, ByVal c As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        On Error Resume Next
        Dim FORM As New 拆分单元格()
        FORM.Show()
    End Sub
    '× 新整理||向下合并行
    Private Sub ShowMergeBlankDownTool(ByVal b As System.Object, ByVal c As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        On Error Resume Next
        Dim FORM As New 向下合并空白行()
        FORM.Show()
    End Sub
    '× 新整理||保留内容合并
    Private Sub ShowKeepContentMergeTool(ByVal b As System.Object, ByVal c As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        On Error Resume Next
        Dim FORM As New 保留内容合并()
        FORM.Show()
    End Sub

#End Region

#Region "小计"

    '× 小计||小计+分类
    Private Sub ShowSubtotalGroupTool(ByVal b As System.Object, ByVal c As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        ' The 小计 handlers follow the same plain pattern. Errors raised while constructing a form
        ' are skipped, and the form is then not shown.
        On Error Resume Next
        Dim FORM As New 小计分类()
        FORM.Show()
    End Sub
    '× 小计||小计+等距
    Private Sub ShowSubtotalEqualSpacingTool(ByVal b As System.Object, ByVal c As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        On Error Resume Next
        Dim FORM As New 小计等距()
        FORM.Show()
    End Sub
    '× 小计||小计+汇总
    Private Sub ShowSubtotalSummaryTool(ByVal b As System.Object, ByVal c As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        On Error Resume Next
        Dim FORM As New 小计汇总()
        FORM.Show()
    End Sub

#End Region

End Class
