<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 移动工作表
    Inherits System.Windows.Forms.Form
    Friend WithEvents ListBox1 As New System.Windows.Forms.ListBox
    Friend WithEvents Button1 As New System.Windows.Forms.Button
    Friend WithEvents Button3 As New System.Windows.Forms.Button
    Friend WithEvents Button2 As New System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.ListBox1.Location = New Point(12, 12)
        Me.ListBox1.Size = New Size(180, 150)
        Me.Button1.Location = New Point(205, 12)
        Me.Button1.Text = "上移"
        Me.Button3.Location = New Point(205, 45)
        Me.Button3.Text = "下移"
        Me.Button2.Location = New Point(205, 78)
        Me.Button2.Text = "退出"
        Me.Controls.AddRange({Me.ListBox1, Me.Button1, Me.Button3, Me.Button2})
        Me.ClientSize = New System.Drawing.Size(300, 175)
        Me.Name = "移动工作表"
        Me.Text = "移动工作表"
        Me.ResumeLayout(False)
    End Sub
End Class
