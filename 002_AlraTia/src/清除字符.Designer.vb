<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 清除字符
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Text1 = New System.Windows.Forms.TextBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.Label1.Location = New System.Drawing.Point(12, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "删除字符："
        Me.Text1.Location = New System.Drawing.Point(112, 15)
        Me.Text1.Name = "Text1"
        Me.CheckBox1.Location = New System.Drawing.Point(12, 45)
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Text = "删除空格"
        Me.CheckBox2.Location = New System.Drawing.Point(12, 75)
        Me.CheckBox2.AutoSize = True
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Text = "删除空段落"
        Me.Button2.Location = New System.Drawing.Point(110, 105)
        Me.Button2.Name = "Button2"
        Me.Button2.Text = "确  定"
        Me.Button1.Location = New System.Drawing.Point(200, 105)
        Me.Button1.Name = "Button1"
        Me.Button1.Text = "退  出"
        Me.ClientSize = New System.Drawing.Size(300, 143)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label1, Me.Text1, Me.CheckBox1, Me.CheckBox2, Me.Button2, Me.Button1})
        Me.Name = "清除字符"
        Me.Text = "清除字符"
        Me.ResumeLayout(False)
    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Text1 As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox1, CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents Button2, Button1 As System.Windows.Forms.Button
End Class
