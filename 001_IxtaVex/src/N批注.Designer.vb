<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class N批注
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.Label1.Location = New System.Drawing.Point(20, 15)
        Me.Label1.Text = "批注内容："
        Me.Text1.Location = New System.Drawing.Point(20, 40)
        Me.Text1.Size = New System.Drawing.Size(250, 60)
        Me.Text1.Name = "Text1"
        Me.Button1.Location = New System.Drawing.Point(20, 115)
        Me.Button1.Name = "Button1"
        Me.Button1.Text = "添加批注"
        Me.Button3.Location = New System.Drawing.Point(105, 115)
        Me.Button3.Name = "Button3"
        Me.Button3.Text = "删除批注"
        Me.Button2.Location = New System.Drawing.Point(190, 115)
        Me.Button2.Name = "Button2"
        Me.Button2.Text = "退出"
        Me.Text1.Multiline = True
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label1, Me.Text1, Me.Button1, Me.Button3, Me.Button2})
        Me.ClientSize = New System.Drawing.Size(290, 155)
        Me.Name = "N批注"
        Me.Text = "批注"
        Me.ResumeLayout(False)
    End Sub
    Friend WithEvents Label1 As New System.Windows.Forms.Label
    Friend WithEvents Text1 As New System.Windows.Forms.TextBox
    Friend WithEvents Button1 As New System.Windows.Forms.Button
    Friend WithEvents Button3 As New System.Windows.Forms.Button
    Friend WithEvents Button2 As New System.Windows.Forms.Button
End Class
