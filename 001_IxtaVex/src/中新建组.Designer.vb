<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 中新建组
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Size = New System.Drawing.Size(60, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "组名："
        Me.TextBox1.Location = New System.Drawing.Point(72, 12)
        Me.TextBox1.Size = New System.Drawing.Size(200, 21)
        Me.TextBox1.Name = "TextBox1"
        Me.Button1.Location = New System.Drawing.Point(72, 45)
        Me.Button1.Name = "Button1"
        Me.Button1.Text = "确定"
        Me.Button2.Location = New System.Drawing.Point(170, 45)
        Me.Button2.Name = "Button2"
        Me.Button2.Text = "退出"
        Me.ClientSize = New System.Drawing.Size(290, 80)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Button2)
        Me.Name = "中新建组"
        Me.Text = "新建组"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
End Class
