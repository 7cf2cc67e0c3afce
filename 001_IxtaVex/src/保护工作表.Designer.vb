<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 保护工作表
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.Label1.Location = New System.Drawing.Point(20, 23)
        Me.Label1.Text = "密码："
        Me.Text1.Location = New System.Drawing.Point(150, 20)
        Me.Text1.Name = "Text1"
        Me.Button1.Location = New System.Drawing.Point(40, 60)
        Me.Button1.Name = "Button1"
        Me.Button1.Text = "确定"
        Me.Button2.Location = New System.Drawing.Point(170, 60)
        Me.Button2.Name = "Button2"
        Me.Button2.Text = "退出"
        Me.Text1.PasswordChar = "*"c
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label1, Me.Text1, Me.Button1, Me.Button2})
        Me.ClientSize = New System.Drawing.Size(290, 100)
        Me.Name = "保护工作表"
        Me.Text = "保护工作表"
        Me.ResumeLayout(False)
    End Sub
    Friend WithEvents Label1 As New System.Windows.Forms.Label
    Friend WithEvents Text1 As New System.Windows.Forms.TextBox
    Friend WithEvents Button1 As New System.Windows.Forms.Button
    Friend WithEvents Button2 As New System.Windows.Forms.Button
End Class
