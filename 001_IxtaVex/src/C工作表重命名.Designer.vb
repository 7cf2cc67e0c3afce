<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class C工作表重命名
    Inherits System.Windows.Forms.Form
    Friend WithEvents Label1 As New System.Windows.Forms.Label
    Friend WithEvents TextBox1 As New System.Windows.Forms.TextBox
    Friend WithEvents Button1 As New System.Windows.Forms.Button
    Friend WithEvents Button2 As New System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.Label1.Location = New Point(12, 15)
        Me.Label1.Size = New Size(80, 20)
        Me.Label1.Text = "新名称："
        Me.TextBox1.Location = New Point(95, 12)
        Me.Button1.Location = New Point(60, 50)
        Me.Button1.Text = "确定"
        Me.Button2.Location = New Point(160, 50)
        Me.Button2.Text = "退出"
        Me.Controls.AddRange({Me.Label1, Me.TextBox1, Me.Button1, Me.Button2})
        Me.ClientSize = New System.Drawing.Size(300, 90)
        Me.Name = "C工作表重命名"
        Me.Text = "C工作表重命名"
        Me.ResumeLayout(False)
    End Sub
End Class
