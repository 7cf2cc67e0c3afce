<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 综合设置
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.右侧 = New System.Windows.Forms.RadioButton()
        Me.左侧 = New System.Windows.Forms.RadioButton()
        Me.显示工作表 = New System.Windows.Forms.CheckBox()
        Me.确定 = New System.Windows.Forms.Button()
        Me.退出 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.右侧.Location = New System.Drawing.Point(20, 20)
        Me.右侧.Name = "右侧"
        Me.右侧.Text = "导航窗格在右侧"
        Me.右侧.Size = New System.Drawing.Size(130, 24)
        Me.左侧.Location = New System.Drawing.Point(160, 20)
        Me.左侧.Name = "左侧"
        Me.左侧.Text = "导航窗格在左侧"
        Me.左侧.Size = New System.Drawing.Size(130, 24)
        Me.显示工作表.Location = New System.Drawing.Point(20, 55)
        Me.显示工作表.Name = "显示工作表"
        Me.显示工作表.Text = "列出工作表"
        Me.显示工作表.Size = New System.Drawing.Size(200, 24)
        Me.确定.Location = New System.Drawing.Point(60, 100)
        Me.确定.Name = "确定"
        Me.确定.Text = "确定"
        Me.退出.Location = New System.Drawing.Point(160, 100)
        Me.退出.Name = "退出"
        Me.退出.Text = "退出"
        Me.ClientSize = New System.Drawing.Size(300, 150)
        Me.Controls.Add(Me.右侧)
        Me.Controls.Add(Me.左侧)
        Me.Controls.Add(Me.显示工作表)
        Me.Controls.Add(Me.确定)
        Me.Controls.Add(Me.退出)
        Me.Name = "综合设置"
        Me.Text = "综合设置"
        Me.ResumeLayout(False)
    End Sub
    Friend WithEvents 右侧 As System.Windows.Forms.RadioButton
    Friend WithEvents 左侧 As System.Windows.Forms.RadioButton
    Friend WithEvents 显示工作表 As System.Windows.Forms.CheckBox
    Friend WithEvents 确定 As System.Windows.Forms.Button
    Friend WithEvents 退出 As System.Windows.Forms.Button
End Class
