<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class N正则查找替换
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.Label1.Location = New System.Drawing.Point(20, 23)
        Me.Label1.Text = "正则表达式："
        Me.Text1.Location = New System.Drawing.Point(150, 20)
        Me.Text1.Name = "Text1"
        Me.Label2.Location = New System.Drawing.Point(20, 58)
        Me.Label2.Text = "替换为："
        Me.Text2.Location = New System.Drawing.Point(150, 55)
        Me.Text2.Name = "Text2"
        Me.Button1.Location = New System.Drawing.Point(40, 95)
        Me.Button1.Name = "Button1"
        Me.Button1.Text = "确定"
        Me.Button2.Location = New System.Drawing.Point(170, 95)
        Me.Button2.Name = "Button2"
        Me.Button2.Text = "退出"
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label1, Me.Text1, Me.Label2, Me.Text2, Me.Button1, Me.Button2})
        Me.ClientSize = New System.Drawing.Size(290, 135)
        Me.Name = "N正则查找替换"
        Me.Text = "正则查找替换"
        Me.ResumeLayout(False)
    End Sub
    Friend WithEvents Label1 As New System.Windows.Forms.Label
    Friend WithEvents Text1 As New System.Windows.Forms.TextBox
    Friend WithEvents Label2 As New System.Windows.Forms.Label
    Friend WithEvents Text2 As New System.Windows.Forms.TextBox
    Friend WithEvents Button1 As New System.Windows.Forms.Button
    Friend WithEvents Button2 As New System.Windows.Forms.Button
End Class
