<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class W前后缀
    Inherits System.Windows.Forms.Form
    Friend WithEvents Label1 As New System.Windows.Forms.Label
    Friend WithEvents TextBox1 As New System.Windows.Forms.TextBox
    Friend WithEvents Label2 As New System.Windows.Forms.Label
    Friend WithEvents TextBox2 As New System.Windows.Forms.TextBox
    Friend WithEvents Button1 As New System.Windows.Forms.Button
    Friend WithEvents Button2 As New System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.Label1.Location = New Point(12, 15)
        Me.Label1.Size = New Size(80, 20)
        Me.Label1.Text = "前缀："
        Me.TextBox1.Location = New Point(95, 12)
        Me.Label2.Location = New Point(12, 45)
        Me.Label2.Size = New Size(80, 20)
        Me.Label2.Text = "后缀："
        Me.TextBox2.Location = New Point(95, 42)
        Me.Button1.Location = New Point(60, 80)
        Me.Button1.Text = "确定"
        Me.Button2.Location = New Point(160, 80)
        Me.Button2.Text = "退出"
        Me.Controls.AddRange({Me.Label1, Me.TextBox1, Me.Label2, Me.TextBox2, Me.Button1, Me.Button2})
        Me.ClientSize = New System.Drawing.Size(300, 120)
        Me.Name = "W前后缀"
        Me.Text = "W前后缀"
        Me.ResumeLayout(False)
    End Sub
End Class
