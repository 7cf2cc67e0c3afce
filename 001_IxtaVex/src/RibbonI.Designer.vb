Imports Microsoft.Office.Tools.Ribbon

Partial Class RibbonI
    Inherits Microsoft.Office.Tools.Ribbon.RibbonBase

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New(ByVal container As System.ComponentModel.IContainer)
        MyClass.New()

        'for most Windows.Forms class elements
        If container IsNot Nothing Then
            container.Add(Me)
        End If

    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New(Globals.Factory.GetRibbonFactory())

        'Component initialization. Do not initialize any Windows.Forms controls within this method directly.
        InitializeComponent()
    End Sub

End Class

Partial Class ThisRibbonCollection

    <System.Diagnostics.DebuggerNonUserCode()> _
    Friend ReadOnly Property RibbonI() As RibbonI
        Get
            Return Me.GetRibbon(Of RibbonI)()
        End Get
    End Property
End Class

Partial Class RibbonI

    Private components As System.ComponentModel.IContainer
    Friend WithEvents Tab1 As Microsoft.Office.Tools.Ribbon.RibbonTab

    'The buttons of each group, one for every handler; the ribbon designer requires this.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Tab1 = Me.Factory.CreateRibbonTab
        Me.Tab1.Label = "SYRINIA 工具"
        Me.Tab1.Name = "Tab1"
        Dim group As Microsoft.Office.Tools.Ribbon.RibbonGroup
        group = AddGroup(Me.Tab1, "批注")
        AddButton(group, "批注", AddressOf Me.ShowCommentTool)
        group = AddGroup(Me.Tab1, "填充")
        AddButton(group, "填充空白行", AddressOf Me.ShowFillBlankRowsTool)
        AddButton(group, "删除空白行", AddressOf Me.ShowDeleteBlankRowsTool)
        AddButton(group, "删除重复行", AddressOf Me.ShowDeleteDuplicateRowsTool)
        AddButton(group, "BringWindowToFront2", AddressOf Me.BringWindowToFront2)
        group = AddGroup(Me.Tab1, "插入")
        AddButton(group, "等距插入行", AddressOf Me.ShowEqualSpacingInsertTool)
        AddButton(group, "分类插入行", AddressOf Me.ShowGroupInsertRowsTool)
        AddButton(group, "填充插入行", AddressOf Me.ShowFillInsertRowsTool)
        AddButton(group, "填充颜色行", AddressOf Me.ShowFillColorRowsTool)
        group = AddGroup(Me.Tab1, "导出")
        AddButton(group, "导出工作表", AddressOf Me.ShowExportSheetsTool)
        AddButton(group, "导出图片", AddressOf Me.ShowExportPicturesTool)
        group = AddGroup(Me.Tab1, "合并")
        AddButton(group, "合并工作簿", AddressOf Me.ShowMergeWorkbooksTool)
        AddButton(group, "合并工作表", AddressOf Me.ShowMergeSheetsTool)
        AddButton(group, "合并同名表", AddressOf Me.ShowMergeSameNameSheetsTool)
        group = AddGroup(Me.Tab1, "排序")
        AddButton(group, "排序工作表", AddressOf Me.ShowSortSheetTool)
        AddButton(group, "移动工作表", AddressOf Me.ShowMoveSheetTool)
        AddButton(group, "克隆工作表", AddressOf Me.ShowCloneSheetTool)
        group = AddGroup(Me.Tab1, "替换")
        AddButton(group, "前后缀", AddressOf Me.ShowAddPrefixSuffixTool)
        AddButton(group, "替换删除字符", AddressOf Me.ShowReplaceDeleteCharsTool)
        AddButton(group, "名称加序号", AddressOf Me.ShowNameWithSequenceTool)
        AddButton(group, "直接输入替换", AddressOf Me.ShowCellContentTool)
        AddButton(group, "自定义命名", AddressOf Me.ShowCustomNamingTool)
        AddButton(group, "工作表重命名", AddressOf Me.ShowRenameSheetTool)
        AddButton(group, "前后缀", AddressOf Me.ShowPrefixSuffixTool)
        AddButton(group, "替换", AddressOf Me.ShowReplaceTool)
        group = AddGroup(Me.Tab1, "特殊")
        AddButton(group, "TA4图", AddressOf Me.ShowA4PageTool)
        AddButton(group, "比例缩放", AddressOf Me.ShowScaleTool)
        AddButton(group, "单元格行高", AddressOf Me.ShowCellRowHeightTool)
        AddButton(group, "填满单元格", AddressOf Me.ShowFillCellsTool)
        AddButton(group, "图片批注", AddressOf Me.ShowPictureCommentTool)
        AddButton(group, "TSC", AddressOf Me.ShowTscTool)
        group = AddGroup(Me.Tab1, "新整理")
        AddButton(group, "移动合并", AddressOf Me.ShowMergeCellsTool)
        AddButton(group, "拆分单元格", AddressOf Me.ShowSplitCellsTool)
        AddButton(group, "向下合并行", AddressOf Me.ShowMergeBlankDownTool)
        AddButton(group, "保留内容合并", AddressOf Me.ShowKeepContentMergeTool)
        group = AddGroup(Me.Tab1, "小计")
        AddButton(group, "小计+分类", AddressOf Me.ShowSubtotalGroupTool)
        AddButton(group, "小计+等距", AddressOf Me.ShowSubtotalEqualSpacingTool)
        AddButton(group, "小计+汇总", AddressOf Me.ShowSubtotalSummaryTool)
        group = AddGroup(Me.Tab1, "函数")
        AddButton(group, "IxtaVexVSTO用户自创函数.test", AddressOf Me.OnFormulaToolClick)
        AddButton(group, "IxtaVexVSTO用户自创函数.test", AddressOf Me.OnAlternateToolClick)
        AddButton(group, "IxtaVex加载表单", AddressOf Me.OnWizardButtonClick)
        AddButton(group, "IxtaVex打印预览", AddressOf Me.OnWizardButtonClickSecond)
        AddButton(group, "IxtaVex数据使用", AddressOf Me.OnWizardButtonClickThird)
        AddButton(group, "OnFormatButtonClick", AddressOf Me.OnFormatButtonClick)
        AddButton(group, "OnSecondaryButtonClick", AddressOf Me.OnSecondaryButtonClick)
        AddButton(group, "OnFormulaButtonClick2", AddressOf Me.OnFormulaButtonClick2)
        AddButton(group, "OnFormulaAltButtonClick", AddressOf Me.OnFormulaAltButtonClick)
        AddButton(group, "syrinia_RUN", AddressOf Me.OnFormulaWizardClick)
        AddButton(group, "syrinia_基本初等函数", AddressOf Me.OnFormulaWizardAltClick)
        AddButton(group, "屏幕画笔", AddressOf Me.OnScreenBrushClick)
        AddButton(group, "快速录入", AddressOf Me.OnQuickEntryClick)
        AddButton(group, "综合设置", AddressOf Me.OnSettingsClick)
        AddButton(group, "推荐工具", AddressOf Me.OnRecommendedToolsClick)
        AddButton(group, "清理", AddressOf Me.OnCleanupClick)
        AddButton(group, "IF", AddressOf Me.OnInsertFunctionClick)
        AddButton(group, "保护单元格区域", AddressOf Me.OnProtectRangeClick)
        AddButton(group, "IF", AddressOf Me.OnInsertFormulaClick)
        AddButton(group, "宏设置", AddressOf Me.宏设置_Click)
        AddButton(group, "SQLCOUNT", AddressOf Me.加载VBA_Click)
        AddButton(group, "SUM", AddressOf Me.OnFormulaButtonOneClick)
        AddButton(group, "SYSTEM", AddressOf Me.OnFormulaButtonTwoClick)
        AddButton(group, "MYSUM", AddressOf Me.OnFormulaButtonThreeClick)
        AddButton(group, "YWDYWP8W2QD74", AddressOf Me.Button23_Click)
        AddButton(group, "YWDYWP8W2QD74", AddressOf Me.Button29_Click)
        AddButton(group, "AddNumber", AddressOf Me.OnFunctionWizardClick2)
        AddButton(group, "AddNumber", AddressOf Me.OnFunctionWizardRetryClick)
        AddButton(group, "C合并求和", AddressOf Me.OnMergeSumClick)
        AddButton(group, "C合并计数", AddressOf Me.OnMergeCountClick)
        AddButton(group, "GetformData", AddressOf Me.OnFunctionWizardFinalClick)
        AddButton(group, "Application.Run", AddressOf Me.OnInsertFormulaClick2)
        AddButton(group, "Application.Run", AddressOf Me.OnAltInsertFormulaClick)
        AddButton(group, "SYRINIA", AddressOf Me.OnFormulaButtonClick)
        AddButton(group, "SYRINIA", AddressOf Me.OnFormulaButtonAltClick)
        AddButton(group, "SUM求和", AddressOf Me.OnFormulaAssistantClick)
        AddButton(group, "MIN最小值", AddressOf Me.OnFormulaHelperClick)
        AddButton(group, "Avhg平均值", AddressOf Me.OnFunctionWizardClick)
        AddButton(group, "hbgpxpz", AddressOf Me.OnFormulaButton1Click)
        AddButton(group, "wbzi", AddressOf Me.OnFormulaButton2Click)
        AddButton(group, "qioHemToFactorial", AddressOf Me.OnFormulaButton3Click)
        AddButton(group, "YUIOPQ_TAB", AddressOf Me.InsertFormulaClick)
        AddButton(group, "BA1_5", AddressOf Me.InsertFormulaAltClick)
        AddButton(group, "Main", AddressOf Me.InsertFormulaExtraClick)
        AddButton(group, "OnPrimaryButtonClick", AddressOf Me.OnPrimaryButtonClick)
        AddButton(group, "OnSecondaryButtonClick2", AddressOf Me.OnSecondaryButtonClick2)
        group = AddGroup(Me.Tab1, "批量工具")
        AddButton(group, "FrmE", AddressOf Me.进入批量合并)
        AddButton(group, "批量删除", AddressOf Me.批量删除_Click)
        AddButton(group, "取消隐藏单元格", AddressOf Me.取消隐藏单元格_Click)
        AddButton(group, "删除图片", AddressOf Me.删除图片_Click)
        AddButton(group, "快速访问栏", AddressOf Me.快速工具栏_Click)
        AddButton(group, "公式转为数值", AddressOf Me.公式转为数值_Click)
        AddButton(group, "黏贴可见值", AddressOf Me.黏贴可见值_Click)
        AddButton(group, "G文本转数值", AddressOf Me.文本转数值_Click)
        AddButton(group, "G所见值", AddressOf Me.选择所见值_Click)
        AddButton(group, "G函数失效", AddressOf Me.函数失效_Click)
        AddButton(group, "清除错误值", AddressOf Me.清除错误值_Click)
        AddButton(group, "抽样等距", AddressOf Me.等间距抽样_Click)
        AddButton(group, "抽样样本量", AddressOf Me.按照数量抽样_Click)
        AddButton(group, "保护工作表", AddressOf Me.保护工作表_Click)
        AddButton(group, "保护工作簿", AddressOf Me.保护工作簿_Click)
        AddButton(group, "解除工作表保护", AddressOf Me.解除工作表_Click)
        AddButton(group, "解除工作簿保护", AddressOf Me.解除工作簿保护_Click)
        AddButton(group, "禁止输入重复值", AddressOf Me.禁止输入重复值_Click)
        AddButton(group, "清楚数据有效性", AddressOf Me.清楚数据有效性_Click)
        AddButton(group, "取消隐藏表", AddressOf Me.取消隐藏的表_Click)
        AddButton(group, "Excel格式转换", AddressOf Me.excel格式转换_Click)
        AddButton(group, "N多文件内查找", AddressOf Me.多文件内查找_Click)
        AddButton(group, "N多文件替换", AddressOf Me.多文件内替换_Click)
        AddButton(group, "N正则查找替换", AddressOf Me.正则查找替换_Click)
        AddButton(group, "N批注", AddressOf Me.批注_Click)
        AddButton(group, "填充空白行", AddressOf Me.填充空白行_Click)
        AddButton(group, "删除空白行", AddressOf Me.删除空白行_Click)
        AddButton(group, "删除重复行", AddressOf Me.删除重复行_Click)
        AddButton(group, "占用命令", AddressOf Me.占用命令_Click)
        AddButton(group, "等距插入行", AddressOf Me.等距间隔行_Click)
        AddButton(group, "分类插入行", AddressOf Me.分类插入行_Click)
        AddButton(group, "填充插入行", AddressOf Me.填充插入行_Click)
        AddButton(group, "填充颜色行", AddressOf Me.填色行_Click)
        AddButton(group, "导出工作表", AddressOf Me.导出工作表_Click)
        AddButton(group, "TSC", AddressOf Me.测试色_Click)
        AddButton(group, "合并单元格", AddressOf Me.单元格合并_Click)
        AddButton(group, "拆分单元格", AddressOf Me.拆分单元格_Click)
        AddButton(group, "向下合并空白行", AddressOf Me.向下合并空白行_Click)
        AddButton(group, "保留内容合并", AddressOf Me.保留内容合并_Click)
        AddButton(group, "合并工作簿", AddressOf Me.合并工作簿_Click)
        AddButton(group, "合并工作表", AddressOf Me.合并工作表_Click)
        AddButton(group, "合并同名表", AddressOf Me.合并同名表_Click)
        AddButton(group, "小计分类", AddressOf Me.小计分类_Click)
        AddButton(group, "小计等距", AddressOf Me.小计等距_Click)
        AddButton(group, "小计汇总", AddressOf Me.小计汇总_Click)
        AddButton(group, "排序工作表", AddressOf Me.排序工作表_Click)
        AddButton(group, "移动工作表", AddressOf Me.移动工作表_Click)
        AddButton(group, "C添加前后缀", AddressOf Me.C前后缀_Click)
        AddButton(group, "C替换删除字符", AddressOf Me.C替换和删除_Click)
        AddButton(group, "C名称加序号", AddressOf Me.C增加序号_Click)
        AddButton(group, "C单元格内容", AddressOf Me.C按照单元格_Click)
        AddButton(group, "C自定义命名", AddressOf Me.C自定义命名_Click)
        AddButton(group, "C工作表重命名", AddressOf Me.C工作表重命名_Click)
        AddButton(group, "TA4图", AddressOf Me.TA4图_Click)
        AddButton(group, "T比例缩放", AddressOf Me.T比例缩放_Click)
        AddButton(group, "T单元格行高", AddressOf Me.T单元格行高_Click)
        AddButton(group, "T填满单元格", AddressOf Me.T填满单元格_Click)
        AddButton(group, "图片批注", AddressOf Me.W图片批注_Click)
        AddButton(group, "导出图片W", AddressOf Me.导出图片_Click)
        AddButton(group, "克隆工作表", AddressOf Me.Z克隆工作表_Click)
        AddButton(group, "W前后缀", AddressOf Me.W前后缀_Click)
        AddButton(group, "W替换", AddressOf Me.W替换_Click)
        AddButton(group, "W序号", AddressOf Me.W顺序号_Click)
        AddButton(group, "W单元格", AddressOf Me.W插入单元格内容_Click)
        AddButton(group, "W修改扩展名", AddressOf Me.W修改扩展名_Click)
        AddButton(group, "Z前后缀", AddressOf Me.Z前后缀_Click)
        AddButton(group, "分数显示", AddressOf Me.分数显示_Click)
        AddButton(group, "Z万元后缀", AddressOf Me.Z万元后缀_Click)
        AddButton(group, "Z隐藏", AddressOf Me.Z隐藏保护_Click)
        AddButton(group, "Z日期间隔符", AddressOf Me.Z日期间隔符_Click)
        AddButton(group, "Z添加序号", AddressOf Me.Z添加序号_Click)
        AddButton(group, "Z高亮显示关键字", AddressOf Me.Z高亮显示关键字_Click)
        AddButton(group, "Z文字上下标", AddressOf Me.Z文字上下标_Click)
        AddButton(group, "Z英文字符大小写转换", AddressOf Me.Z英文字符大小写转换_Click)
        AddButton(group, "关于插件", AddressOf Me.关于插件_Click)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.WizardTimer = New System.Windows.Forms.Timer(Me.components)
        Me.FunctionWizardTimer = New System.Windows.Forms.Timer(Me.components)
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer4 = New System.Windows.Forms.Timer(Me.components)
        Me.Time11 = New System.Windows.Forms.Timer(Me.components)
        Me.EULARMTime = New System.Windows.Forms.Timer(Me.components)
        Me.tmrLoadFun = New System.Windows.Forms.Timer(Me.components)
        Me.MTWizardTimer = New System.Windows.Forms.Timer(Me.components)
        Me.Timer = New System.Windows.Forms.Timer(Me.components)
        Me.Name = "RibbonI"
        Me.RibbonType = "Microsoft.Excel.Workbook"
        Me.Tabs.Add(Me.Tab1)
    End Sub

    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents WizardTimer As System.Windows.Forms.Timer
    Friend WithEvents FunctionWizardTimer As System.Windows.Forms.Timer
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents Timer4 As System.Windows.Forms.Timer
    Friend WithEvents Time11 As System.Windows.Forms.Timer
    Friend WithEvents EULARMTime As System.Windows.Forms.Timer
    Friend WithEvents tmrLoadFun As System.Windows.Forms.Timer
    Friend WithEvents MTWizardTimer As System.Windows.Forms.Timer
    Friend WithEvents Timer As System.Windows.Forms.Timer
End Class
