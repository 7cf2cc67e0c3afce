<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 填充颜色行
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.间隔 = New System.Windows.Forms.TextBox()
        Me.颜色 = New System.Windows.Forms.Button()
        Me.确定 = New System.Windows.Forms.Button()
        Me.退出 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.Label1.Location = New System.Drawing.Point(20, 23)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "每隔几行填色："
        Me.Label1.Size = New System.Drawing.Size(130, 20)
        Me.Controls.Add(Me.Label1)
        Me.间隔.Location = New System.Drawing.Point(150, 20)
        Me.间隔.Name = "间隔"
        Me.间隔.Text = "2"
        Me.Controls.Add(Me.间隔)
        Me.颜色.Location = New System.Drawing.Point(150, 55)
        Me.颜色.Name = "颜色"
        Me.颜色.Text = "颜色"
        Me.颜色.BackColor = System.Drawing.Color.Yellow
        Me.Controls.Add(Me.颜色)
        Me.确定.Location = New System.Drawing.Point(50, 110)
        Me.确定.Name = "确定"
        Me.确定.Text = "确定"
        Me.Controls.Add(Me.确定)
        Me.退出.Location = New System.Drawing.Point(170, 110)
        Me.退出.Name = "退出"
        Me.退出.Text = "退出"
        Me.Controls.Add(Me.退出)
        Me.ClientSize = New System.Drawing.Size(300, 160)
        Me.Name = "填充颜色行"
        Me.Text = "填充颜色行"
        Me.ResumeLayout(False)
    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents 间隔 As System.Windows.Forms.TextBox
    Friend WithEvents 颜色 As System.Windows.Forms.Button
    Friend WithEvents 确定 As System.Windows.Forms.Button
    Friend WithEvents 退出 As System.Windows.Forms.Button
End Class
