<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 快速录入
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.Text1.Location = New System.Drawing.Point(20, 20)
        Me.Text1.Size = New System.Drawing.Size(160, 21)
        Me.Text1.Name = "Text1"
        Me.Button1.Location = New System.Drawing.Point(190, 19)
        Me.Button1.Name = "Button1"
        Me.Button1.Text = "添加"
        Me.ListBox1.Location = New System.Drawing.Point(20, 55)
        Me.ListBox1.Size = New System.Drawing.Size(245, 160)
        Me.ListBox1.Name = "ListBox1"
        Me.Button2.Location = New System.Drawing.Point(190, 225)
        Me.Button2.Name = "Button2"
        Me.Button2.Text = "退出"
        Me.TopMost = True
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Text1, Me.Button1, Me.ListBox1, Me.Button2})
        Me.ClientSize = New System.Drawing.Size(290, 260)
        Me.Name = "快速录入"
        Me.Text = "快速录入"
        Me.ResumeLayout(False)
    End Sub
    Friend WithEvents Text1 As New System.Windows.Forms.TextBox
    Friend WithEvents Button1 As New System.Windows.Forms.Button
    Friend WithEvents ListBox1 As New System.Windows.Forms.ListBox
    Friend WithEvents Button2 As New System.Windows.Forms.Button
End Class
