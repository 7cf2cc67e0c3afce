<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class N多文件内查找
    Inherits System.Windows.Forms.Form
    Friend WithEvents Label1 As New System.Windows.Forms.Label
    Friend WithEvents TextBox1 As New System.Windows.Forms.TextBox
    Friend WithEvents ListBox1 As New System.Windows.Forms.ListBox
    Friend WithEvents Button1 As New System.Windows.Forms.Button
    Friend WithEvents Button2 As New System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.Label1.Location = New Point(12, 15)
        Me.Label1.Size = New Size(80, 20)
        Me.Label1.Text = "查找："
        Me.TextBox1.Location = New Point(95, 12)
        Me.ListBox1.Location = New Point(12, 42)
        Me.ListBox1.Size = New Size(376, 150)
        Me.Button1.Location = New Point(210, 205)
        Me.Button1.Text = "查找"
        Me.Button2.Location = New Point(310, 205)
        Me.Button2.Text = "退出"
        Me.Controls.AddRange({Me.Label1, Me.TextBox1, Me.ListBox1, Me.Button1, Me.Button2})
        Me.ClientSize = New System.Drawing.Size(400, 240)
        Me.Name = "N多文件内查找"
        Me.Text = "N多文件内查找"
        Me.ResumeLayout(False)
    End Sub
End Class
