Partial Class Ribbon1

    Private components As System.ComponentModel.IContainer
    Friend WithEvents Tab1 As Microsoft.Office.Tools.Ribbon.RibbonTab
    Friend WithEvents ToggleButton1 As Microsoft.Office.Tools.Ribbon.RibbonToggleButton

    'The buttons of each group, one for every handler; the ribbon designer requires this.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Tab1 = Me.Factory.CreateRibbonTab
        Me.Tab1.Label = "SYRINIA 函数"
        Me.Tab1.Name = "Tab1"
        Dim group As Microsoft.Office.Tools.Ribbon.RibbonGroup
        group = AddGroup(Me.Tab1, "D-Ray 函数")
        AddButton(group, "Destab", AddressOf Me.distanceBetweenTwoCells)
        AddButton(group, "Disp3D", AddressOf Me.three_dimentional_distance)
        AddButton(group, "Disp3Dist11", AddressOf Me.gpsDistanceFunction)
        AddButton(group, "displayintervals", AddressOf Me.sliceRangeIntoIntervals)
        AddButton(group, "extractSentence", AddressOf Me.fiveLetterSentences)
        AddButton(group, "IF", AddressOf Me.quoteAndConcatenateCells)
        AddButton(group, "MULTILINE", AddressOf Me.sends_these_messages)
        AddButton(group, "deleteCharacters", AddressOf Me.delete_the_last_n_characters)
        AddButton(group, "sortraisepower", AddressOf Me.sort_and_power)
        AddButton(group, "Dist2d", AddressOf Me.calculates_the_distance_of_a_point_from_a_given_line)
        group = AddGroup(Me.Tab1, "工具")
        AddButton(group, "帮助文档", AddressOf Me.打开帮助文档)
        AddButton(group, "帮手文档", AddressOf Me.打开帮手文档)
        AddButton(group, "记事本", AddressOf Me.打开记事本窗体)
        AddButton(group, "屏幕画笔", AddressOf Me.打开屏幕画笔)
        AddButton(group, "快速录入", AddressOf Me.打开快速录入)
        AddButton(group, "综合设置", AddressOf Me.打开综合设置)
        AddButton(group, "推荐工具", AddressOf Me.打开推荐工具)
        AddButton(group, "清理", AddressOf Me.打开清理)
        Me.ToggleButton1 = Me.Factory.CreateRibbonToggleButton
        Me.ToggleButton1.Label = "切换导航窗格"
        Me.ToggleButton1.Name = "ToggleButton1"
        group.Items.Add(Me.ToggleButton1)
        AddHandler Me.ToggleButton1.Click, AddressOf Me.切换导航窗格
        AddButton(group, "N查找替换", AddressOf Me.打开查找替换)
        AddButton(group, "导入文本", AddressOf Me.打开导入文本)
        AddButton(group, "Z前后缀", AddressOf Me.打开前后缀)
        AddButton(group, "隔行删除行", AddressOf Me.打开隔行删除行)
        AddButton(group, "Z前后缀", AddressOf Me.打开前后缀2)
        AddButton(group, "目录文件路径", AddressOf Me.打开目录文件路径)
        group = AddGroup(Me.Tab1, "窗口")
        AddButton(group, "目录文件路径", AddressOf Me.Button1_Click)
        AddButton(group, "小计年月", AddressOf Me.Button987_Click)
        AddButton(group, "N替换星号", AddressOf Me.Button365_Click)
        AddButton(group, "N查找替换", AddressOf Me.btn查找合并_Click)
        AddButton(group, "导入文本", AddressOf Me.btn导入txt_Click)
        AddButton(group, "Z前后缀", AddressOf Me.btn添加前后缀_Click)
        AddButton(group, "隔行删除行", AddressOf Me.btn判断合并_Click)
        AddButton(group, "Z前后缀", AddressOf Me.btn隔行删除_Click)
        AddButton(group, "目录文件路径", AddressOf Me.btn获取目录_Click)
        AddButton(group, "小计年月", AddressOf Me.Button4_Click)
        AddButton(group, "小计年月", AddressOf Me.ShowSubtotalByMonth)
        AddButton(group, "N替换星号", AddressOf Me.ShowReplaceAsterisk)
        AddButton(group, "抽样随机", AddressOf Me.ShowRandomSampling)
        group = AddGroup(Me.Tab1, "财务函数")
        AddButton(group, "FXcmd1", AddressOf Me.FXcmd1_Click)
        AddButton(group, "UIcmd1", AddressOf Me.UIcmd1_Click)
        AddButton(group, "PFBcmd1", AddressOf Me.PFBcmd1_Click)
        AddButton(group, "JobcostCmd1", AddressOf Me.JobcostCmd1_Click)
        AddButton(group, "CMApprovCmd1", AddressOf Me.CMApprovCmd1_Click)
        AddButton(group, "TSQcmd1", AddressOf Me.TSQcmd1_Click)
        AddButton(group, "SJDcmd1", AddressOf Me.SJDcmd1_Click)
        AddButton(group, "Rowcmd1", AddressOf Me.Rowcmd1_Click)
        AddButton(group, "Currencycmd1", AddressOf Me.Currencycmd1_Click)
        AddButton(group, "PercentMargincmd1", AddressOf Me.PercentMargincmd1_Click)
        group = AddGroup(Me.Tab1, "SYRINIA 函数")
        AddButton(group, "SYRINIACheckHIDName", AddressOf Me.btnCheckHIDName_Click)
        AddButton(group, "SYRINIACheckHIDPass", AddressOf Me.btnCheckHIDPass_Click)
        AddButton(group, "HBGHIDMapping", AddressOf Me.btnHIDMapping_Click)
        AddButton(group, "SYRINIAGetGiaCongViecBHLD", AddressOf Me.btnGetGiaCongViecBHLD_Click)
        AddButton(group, "SYRINIAGetGiaCongViecHIDExcluded", AddressOf Me.btnGetGiaCongViecHIDExcluded_Click)
        AddButton(group, "SYRINIAKiemTraCodeNS", AddressOf Me.btnKiemTraCodeNS_Click)
        AddButton(group, "SYRINIACheckBirthdayMonth", AddressOf Me.btnCheckBirthdayMonth_Click)
        AddButton(group, "SYRINIAChuyenNgayTuoc", AddressOf Me.btnSYRINIAChuyenNgayTuoc_Click)
        AddButton(group, "SYRINIAKiemTraNgayNghiViec", AddressOf Me.btnKiemTraNgayNghiViec_Click)
        AddButton(group, "SYRINIACheckUnitCode", AddressOf Me.btnCheckUnitCode_Click)
        Me.Name = "Ribbon1"
        Me.RibbonType = "Microsoft.Excel.Workbook"
        Me.Tabs.Add(Me.Tab1)
    End Sub

End Class
