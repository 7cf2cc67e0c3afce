Imports Microsoft.Office.Tools.Ribbon
Partial Public Class RibbonI
    Inherits RibbonBase

    ''' <summary>
    ''' Opens FrmE modally first; ShowDialog blocks, so the test below reads 手工打开.xx only after that
    ''' window has been closed.
    ''' </summary>
    Private Sub 进入批量合并(sender As Object, e As RibbonControlEventArgs)
        ' Every handler starts with On Error Resume Next. If building or showing a form raises an
        ' error, the click ends with no message and nothing opens.
        On Error Resume Next
        ' This is a fresh FrmE instance, separate from the shared 手工打开.FrmE that 占用命令_Click brings
        ' forward.
        Dim FrmE As New FrmE
        ' The local variable shares its name with the FrmE type, so inside this method FrmE means
        ' this new instance. Nothing here closes or disposes it after ShowDialog returns. Whatever
        ' 手工打开.xx holds at that moment decides the branch.
        FrmE.ShowDialog()
        ' Only the exact string "AA" opens 批量打印. Any other value, including an unset one, opens
        ' 批量打印双面.
        If 手工打开.xx = "AA" Then
            ' Show is modeless, so the handler returns at once while the window stays open. The
            ' local reference ends with the If block, and the window then runs on its own.
            Dim 批量打印 As New 批量打印
            批量打印.Show()
        Else
            ' This branch is reached for every value of 手工打开.xx except the exact "AA". A value
            ' with a trailing space, such as "AA ", also lands here.
            Dim 批量打印双面 As New 批量打印双面
            批量打印双面.Show()
        End If
    End Sub

    ''' <summary>
    ''' Show is modeless, so the user can keep working in Excel. Each click builds another
    ''' independent window, and nothing here keeps a reference to it or closes it.
    ''' </summary>
    Private Sub 批量删除_Click(sender As Object, e As RibbonControlEventArgs)
        On Error Resume Next
        ' The handlers from here down follow the same pattern: build a new instance of one tool
        ' window and show it modelessly. The variable usually carries the type's name. Where it
        ' differs, as in 函数失效 below whose type is G函数失效, the type named after New decides which
        ' window opens.
        Dim 批量删除 As New 批量删除
        批量删除.Show()
    End Sub

    Private Sub 取消隐藏单元格_Click(sender As Object, e As RibbonControlEventArgs)
        On Error Resume Next
        Dim 取消隐藏单元格 As New 取消隐藏单元格
        取消隐藏单元格.Show()
    End Sub

    Private Sub 删除图片_Click(sender As Object, e As RibbonControlEventArgs)
        On Error Resume Next
        Dim 删除图片 As New 删除图片
        删除图片.Show()

    End Sub

    Private Sub 快速工具栏_Click(sender As Object, e As RibbonControlEventArgs)
        On Error Resume Next
        ' The handler is named 快速工具栏, but the variable and the type created are both 快速访问栏.
        Dim 快速访问栏 As New 快速访问栏
        快速访问栏.Show()
    End Sub

    ''' <summary>
    ''' Unlike its neighbours, this handler opens no window. It works on the sheet directly and
    ''' turns every formula in the visible part of the selection into a constant.
    ''' </summary>
    Private Sub 公式转为数值_Click(sender As Object, e As RibbonControlEventArgs)
        On Error Resume Next
        ' Select replaces the user's selection with only its visible cells, and that narrowed
        ' selection stays after the click. If SpecialCells raises an error, for example when no
        ' visible cell is found, the Select is skipped. The loop below then runs over the
        ' selection as it was, hidden cells included.
        Globals.ThisAddIn.Application.Selection.SpecialCells(Microsoft.Office.Interop.Excel.XlCellType.xlCellTypeVisible).Select()
        ' For Each over a Range visits every cell in each area, one cell at a time, so a selection
        ' made of several separate blocks is covered in full.
        For Each c In Globals.ThisAddIn.Application.Selection
            ' Reading Value gives the formula's current result, and writing it back replaces the
            ' formula with that constant. For example, a cell holding =2*3 ends up holding 6.
            ' Cells without a formula are left alone. A cell whose assignment fails is skipped by
            ' the error handler, and the loop continues with the next cell.
            If c.HasFormula Then c.Value = c.Value
        Next
    End Sub

    Private Sub 黏贴可见值_Click(sender As Object, e As RibbonControlEventArgs)
        On Error Resume Next
        Dim 黏贴可见值 As New 黏贴可见值
        黏贴可见值.Show()
    End Sub

    Private Sub 文本转数值_Click(sender As Object, e As RibbonControlEventArgs)
        On Error Resume Next
        ' The window opened is the G文本转数值 type; only the variable drops the G prefix.
        Dim 文本转数值 As New G文本转数值
        文本转数值.Show()
    End Sub

    Private Sub 选择所见值_Click(sender As Object, e As RibbonControlEventArgs)
        On Error Resume Next
        Dim g As New G所见值
        g.Show()
    End Sub

    Private Sub 函数失效_Click(sender As Object, e As RibbonControlEventArgs)
        On Error Resume Next
        Dim 函数失效 As New G函数失效
        函数失效.Show()
    End Sub

    Private Sub 清除错误值_Click(sender As Object, e As RibbonControlEventArgs)
        On Error Resume Next
        ' The variable carries a C prefix that the type 清除错误值 does not have.
        Dim C清除错误值 As New 清除错误值
        C清除错误值.Show()
    End Sub

    Private Sub 等间距抽样_Click(sender As Object, e As RibbonControlEventArgs)
        On Error Resume Next
        ' The variable is named 等间距抽样, but the type created is 抽样等距, and that type decides which
        ' window opens.
        Dim c等间距抽样 As New 抽样等距
        c等间距抽样.Show()
    End Sub

    Private Sub 按照数量抽样_Click(sender As Object, e As RibbonControlEventArgs)
        On Error Resume Next
        Dim 抽样样本量 As New 抽样样本量
        抽样样本量.Show()
    End Sub

    Private Sub 保护工作表_Click(sender As Object, e As RibbonControlEventArgs)
        On Error Resume Next
        Dim 保护工作表 As New 保护工作表
        保护工作表.Show()
    End Sub

    Private Sub 保护工作簿_Click(sender As Object, e As RibbonControlEventArgs)
        On Error Resume Next
        Dim 保护工作簿 As New 保护工作簿
        保护工作簿.Show()
    End Sub

    Private Sub 解除工作表_Click(sender As Object, e As RibbonControlEventArgs)
        On Error Resume Next
        Dim 解除工作表保护 As New 解除工作表保护
        解除工作表保护.Show()
    End Sub

    Private Sub 解除工作簿保护_Click(sender As Object, e As RibbonControlEventArgs)
        On Error Resume Next
        Dim 解除工作簿保护 As New 解除工作簿保护
        解除工作簿保护.Show()
    End Sub

    Private Sub 禁止输入重复值_Click(sender As Object, e As RibbonControlEventArgs)
        On Error Resume Next
        Dim T禁止输入重复值 As New 禁止输入重复值
        T禁止输入重复值.Show()
    End Sub

    Private Sub 清楚数据有效性_Click(sender As Object, e As RibbonControlEventArgs)
        On Error Resume Next
        Dim 清楚数据有效性 As New 清楚数据有效性
        清楚数据有效性.Show()
    End Sub

    Private Sub 取消隐藏的表_Click(sender As Object, e As RibbonControlEventArgs)
        On Error Resume Next
        Dim 取消隐藏表 As New 取消隐藏表
        取消隐藏表.Show()
    End Sub

    Private Sub excel格式转换_Click(sender As Object, e As RibbonControlEventArgs)
        On Error Resume Next
        Dim Excel格式转换 As New Excel格式转换
        Excel格式转换.Show()
    End Sub

    Private Sub 多文件内查找_Click(sender As Object, e As RibbonControlEventArgs)
        On Error Resume Next
        Dim N多文件内查找 As New N多文件内查找
        N多文件内查找.Show()
    End Sub

    Private Sub 多文件内替换_Click(sender As Object, e As RibbonControlEventArgs)
        On Error Resume Next
        ' The type is N多文件替换, without the 内 that appears in both the variable and the handler
        ' names.
        Dim N多文件内替换 As New N多文件替换
        N多文件内替换.Show()
    End Sub

    Private Sub 正则查找替换_Click(sender As Object, e As RibbonControlEventArgs)
        On Error Resume Next
        Dim 正则查找替换 As New N正则查找替换
        正则查找替换.Show()
    End Sub

    Private Sub 批注_Click(sender As Object, e As RibbonControlEventArgs)
        On Error Resume Next
        Dim 批注 As New N批注
        批注.Show()
    End Sub

    Private Sub 填充空白行_Click(sender As Object, e As RibbonControlEventArgs)
        On Error Resume Next
        ' The variable adds a G prefix, and the type created is 填充空白行.
        Dim G填充空白行 As New 填充空白行
        G填充空白行.Show()
    End Sub

    Private Sub 删除空白行_Click(sender As Object, e As RibbonControlEventArgs)
        On Error Resume Next
        Dim G删除空白行 As New 删除空白行
        G删除空白行.Show()
    End Sub

    Private Sub 删除重复行_Click(sender As Object, e As RibbonControlEventArgs)
        On Error Resume Next
        Dim G删除重复行 As New 删除重复行
        G删除重复行.Show()
    End Sub

    ''' <summary>
    ''' Reuses the single form held by 手工打开 rather than creating a new one, so repeated clicks keep
    ''' pointing at the same window.
    ''' </summary>
    Private Sub 占用命令_Click(sender As Object, e As RibbonControlEventArgs)
        ' Show makes the already-built shared form visible again if it was hidden. Setting TopMost
        ' to True and straight back to False raises it above other windows once without pinning it
        ' there. If 手工打开.FrmE is Nothing, each of the three lines fails and is skipped, so nothing
        ' appears.
        On Error Resume Next
        手工打开.FrmE.Show()
        手工打开.FrmE.TopMost = True
        手工打开.FrmE.TopMost = False
    End Sub

    Private Sub 等距间隔行_Click(sender As Object, e As RibbonControlEventArgs)
        On Error Resume Next
        Dim 等距插入行 As New 等距插入行
        等距插入行.Show()
    End Sub

    Private Sub 分类插入行_Click(sender As Object, e As RibbonControlEventArgs)
        On Error Resume Next
        Dim 分类插入行 As New 分类插入行
        分类插入行.Show()
    End Sub

    Private Sub 填充插入行_Click(sender As Object, e As RibbonControlEventArgs)
        On Error Resume Next
        Dim 填充插入行 As New 填充插入行
        填充插入行.Show()
    End Sub

    Private Sub 填色行_Click(sender As Object, e As RibbonControlEventArgs)
        On Error Resume Next
        Dim 填充颜色行 As New 填充颜色行
        填充颜色行.Show()

    End Sub

    Private Sub 导出工作表_Click(sender As Object, e As RibbonControlEventArgs)
        On Error Resume Next
        Dim 导出工作表 As New 导出工作表
        导出工作表.Show()
    End Sub

    Private Sub 测试色_Click(sender As Object, e As RibbonControlEventArgs)
        On Error Resume Next

        ' The window created is of type TSC, while the variable and handler are named 测试色.
        Dim 测试色 As New TSC
        测试色.Show()
    End Sub

    Private Sub 单元格合并_Click(sender As Object, e As RibbonControlEventArgs)
        On Error Resume Next
        Dim 合并单元格 As New 合并单元格
        合并单元格.Show()
    End Sub

    Private Sub 拆分单元格_Click(sender As Object, e As RibbonControlEventArgs)
        On Error Resume Next
        Dim 拆分单元格 As New 拆分单元格
        拆分单元格.Show()
    End Sub

    Private Sub 向下合并空白行_Click(sender As Object, e As RibbonControlEventArgs)
        On Error Resume Next
        Dim 向下合并空白行 As New 向下合并空白行
        向下合并空白行.Show()
    End Sub

    Private Sub 保留内容合并_Click(sender As Object, e As RibbonControlEventArgs)
        On Error Resume Next
        Dim 保留内容合并 As New 保留内容合并
        保留内容合并.Show()
    End Sub

    Private Sub 合并工作簿_Click(sender As Object, e As RibbonControlEventArgs)
        On Error Resume Next
        Dim 合并工作簿 As New 合并工作簿
        合并工作簿.Show()
    End Sub

    Private Sub 合并工作表_Click(sender As Object, e As RibbonControlEventArgs)
        On Error Resume Next
        Dim 合并工作表 As New 合并工作表
        合并工作表.Show()

    End Sub

    Private Sub 合并同名表_Click(sender As Object, e As RibbonControlEventArgs)
        On Error Resume Next
        Dim 合并同名表 As New 合并同名表
        合并同名表.Show()
    End Sub

    Private Sub 小计分类_Click(sender As Object, e As RibbonControlEventArgs)
        On Error Resume Next
        Dim 小计分类 As New 小计分类
        小计分类.Show()
    End Sub

    Private Sub 小计等距_Click(sender As Object, e As RibbonControlEventArgs)
        On Error Resume Next
        Dim 小计等距 As New 小计等距
        小计等距.Show()
    End Sub

    Private Sub 小计汇总_Click(sender As Object, e As RibbonControlEventArgs)
        On Error Resume Next
        Dim 小计汇总 As New 小计汇总
        小计汇总.Show()
    End Sub

    Private Sub 排序工作表_Click(sender As Object, e As RibbonControlEventArgs)
        On Error Resume Next
        Dim 排序工作表 As New 排序工作表
        排序工作表.Show()

    End Sub

    Private Sub 移动工作表_Click(sender As Object, e As RibbonControlEventArgs)
        On Error Resume Next
        Dim 移动工作表 As New 移动工作表
        移动工作表.Show()
    End Sub

    Private Sub C前后缀_Click(sender As Object, e As RibbonControlEventArgs)
        On Error Resume Next
        Dim C添加前后缀 As New C添加前后缀
        C添加前后缀.Show()
    End Sub

    Private Sub C替换和删除_Click(sender As Object, e As RibbonControlEventArgs)
        On Error Resume Next
        Dim C替换删除字符 As New C替换删除字符
        C替换删除字符.Show()
    End Sub

    Private Sub C增加序号_Click(sender As Object, e As RibbonControlEventArgs)
        On Error Resume Next
        Dim C名称加序号 As New C名称加序号
        C名称加序号.Show()
    End Sub

    Private Sub C按照单元格_Click(sender As Object, e As RibbonControlEventArgs)
        On Error Resume Next
        Dim c单元格内容 As New C单元格内容
        c单元格内容.Show()
    End Sub

    Private Sub C自定义命名_Click(sender As Object, e As RibbonControlEventArgs)
        On Error Resume Next
        Dim C自定义命名 As New C自定义命名
        C自定义命名.Show()
    End Sub

    Private Sub C工作表重命名_Click(sender As Object, e As RibbonControlEventArgs)
        On Error Resume Next
        Dim C工作表重命名 As New C工作表重命名
        C工作表重命名.Show()

    End Sub


    Private Sub TA4图_Click(sender As Object, e As RibbonControlEventArgs)
        On Error Resume Next
        Dim TA4图 As New TA4图
        TA4图.Show()
    End Sub

    Private Sub T比例缩放_Click(sender As Object, e As RibbonControlEventArgs)
        On Error Resume Next
        Dim T比例缩放 As New T比例缩放
        T比例缩放.Show()
    End Sub

    Private Sub T单元格行高_Click(sender As Object, e As RibbonControlEventArgs)
        On Error Resume Next
        Dim T单元格行高 As New T单元格行高
        T单元格行高.Show()
    End Sub
    
    Private Sub T填满单元格_Click(sender As Object, e As RibbonControlEventArgs)
        On Error Resume Next
        Dim T填满单元格 As New T填满单元格
        T填满单元格.Show()
    End Sub

    Private Sub W图片批注_Click(sender As Object, e As RibbonControlEventArgs)
        On Error Resume Next
        ' The type created is 图片批注; only the variable carries the W prefix.
        Dim W图片批注 As New 图片批注
        W图片批注.Show()
    End Sub

    Private Sub 导出图片_Click(sender As Object, e As RibbonControlEventArgs)
        On Error Resume Next
        ' Same rule as the batch print choice: only "AA" selects 导出图片W, and every other value
        ' falls through to 导出图片.
        If 手工打开.导出方式 = "AA" Then
            ' Each branch builds a new window on every click. Its variable lives only inside that
            ' branch, so no reference to either window survives the If.
            Dim 导出图片W As New 导出图片W
            导出图片W.Show()
        Else
            Dim 导出图片 As New 导出图片
            导出图片.Show()
        End If
    End Sub

    Private Sub Z克隆工作表_Click(sender As Object, e As RibbonControlEventArgs)
        On Error Resume Next
        ' The type created is 克隆工作表; the variable adds a z prefix.
        Dim z克隆工作表 As New 克隆工作表
        z克隆工作表.Show()

    End Sub

    Private Sub W前后缀_Click(sender As Object, e As RibbonControlEventArgs)
        On Error Resume Next
        Dim W前后缀 As New W前后缀
        W前后缀.Show()
    End Sub

    Private Sub W替换_Click(sender As Object, e As RibbonControlEventArgs)
        On Error Resume Next
        Dim W替换 As New W替换
        W替换.Show()
    End Sub

    Private Sub W顺序号_Click(sender As Object, e As RibbonControlEventArgs)
        On Error Resume Next
        Dim W序号 As New W序号
        W序号.Show()
    End Sub

    Private Sub W插入单元格内容_Click(sender As Object, e As RibbonControlEventArgs)
        On Error Resume Next
        Dim W单元格 As New W单元格
        W单元格.Show()
    End Sub

    Private Sub W修改扩展名_Click(sender As Object, e As RibbonControlEventArgs)
        On Error Resume Next
        ' VB identifiers ignore case, so w修改扩展名 is the same name as the type W修改扩展名. As in the
        ' other handlers, the local variable shadows the type name only inside this method.
        Dim w修改扩展名 As New W修改扩展名
        w修改扩展名.Show()
    End Sub

    Private Sub Z前后缀_Click(sender As Object, e As RibbonControlEventArgs)
        On Error Resume Next
        Dim Z前后缀 As New Z前后缀
        Z前后缀.Show()
    End Sub

    Private Sub 分数显示_Click(sender As Object, e As RibbonControlEventArgs)
        On Error Resume Next
        ' NumberFormatLocal reads the pattern in the user's locale. "# #/#" shows a whole part and
        ' a one-digit fraction, so 2.75 displays as 2 3/4 while the stored value stays 2.75.
        Globals.ThisAddIn.Application.Selection.NumberFormatLocal = "# #/#"
    End Sub

    Private Sub Z万元后缀_Click(sender As Object, e As RibbonControlEventArgs)
        On Error Resume Next
        ' Zwan is an instance of Z万元后缀; the short name is local to this handler only.
        Dim Zwan As New Z万元后缀
        Zwan.Show()

    End Sub

    Private Sub Z隐藏保护_Click(sender As Object, e As RibbonControlEventArgs)
        On Error Resume Next
        Dim Z隐藏 As New Z隐藏
        Z隐藏.Show()

    End Sub

    Private Sub Z日期间隔符_Click(sender As Object, e As RibbonControlEventArgs)
        On Error Resume Next
        Dim Z日期间隔符 As New Z日期间隔符
        Z日期间隔符.Show()
    End Sub

    Private Sub Z添加序号_Click(sender As Object, e As RibbonControlEventArgs)
        On Error Resume Next
        Dim Z添加序号 As New Z添加序号
        Z添加序号.Show()
    End Sub

    Private Sub Z高亮显示关键字_Click(sender As Object, e As RibbonControlEventArgs)
        On Error Resume Next
        Dim Z高亮显示关键字 As New Z高亮显示关键字
        Z高亮显示关键字.Show()

    End Sub

    Private Sub Z文字上下标_Click(sender As Object, e As RibbonControlEventArgs)
        On Error Resume Next
        Dim Z文字上下标 As New Z文字上下标
        Z文字上下标.Show()
    End Sub

    Private Sub Z英文字符大小写转换_Click(sender As Object, e As RibbonControlEventArgs)
        On Error Resume Next
        Dim Z英文字符大小写转换 As New Z英文字符大小写转换
        Z英文字符大小写转换.Show()
    End Sub


    Private Sub 关于插件_Click(sender As Object, e As RibbonControlEventArgs)
        ' Process.Start returns without waiting, and the handler keeps no reference to the process
        ' it starts.
        On Error Resume Next
        ' Process.Start on a URL hands it to the shell, which opens the default browser. Any
        ' failure to launch is skipped by the error handler above.
        System.Diagnostics.Process.Start("http://www.ixtavex.com")

    End Sub


End Class
