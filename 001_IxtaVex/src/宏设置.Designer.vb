<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 宏设置
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SQLITE = New System.Windows.Forms.RadioButton()
        Me.其他 = New System.Windows.Forms.RadioButton()
        Me.加载宏 = New System.Windows.Forms.CheckBox()
        Me.确定 = New System.Windows.Forms.Button()
        Me.退出 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.SQLITE.Location = New System.Drawing.Point(20, 20)
        Me.SQLITE.Name = "SQLITE"
        Me.SQLITE.Text = "SQLITE"
        Me.其他.Location = New System.Drawing.Point(150, 20)
        Me.其他.Name = "其他"
        Me.其他.Text = "其他数据库"
        Me.加载宏.Location = New System.Drawing.Point(20, 55)
        Me.加载宏.Name = "加载宏"
        Me.加载宏.Text = "加载宏"
        Me.确定.Location = New System.Drawing.Point(60, 100)
        Me.确定.Name = "确定"
        Me.确定.Text = "确定"
        Me.退出.Location = New System.Drawing.Point(160, 100)
        Me.退出.Name = "退出"
        Me.退出.Text = "退出"
        Me.ClientSize = New System.Drawing.Size(300, 150)
        Me.Controls.Add(Me.SQLITE)
        Me.Controls.Add(Me.其他)
        Me.Controls.Add(Me.加载宏)
        Me.Controls.Add(Me.确定)
        Me.Controls.Add(Me.退出)
        Me.Name = "宏设置"
        Me.Text = "宏设置"
        Me.ResumeLayout(False)
    End Sub
    Friend WithEvents SQLITE As System.Windows.Forms.RadioButton
    Friend WithEvents 其他 As System.Windows.Forms.RadioButton
    Friend WithEvents 加载宏 As System.Windows.Forms.CheckBox
    Friend WithEvents 确定 As System.Windows.Forms.Button
    Friend WithEvents 退出 As System.Windows.Forms.Button
End Class
