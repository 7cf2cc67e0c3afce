<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Z日期间隔符
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.Label1.Location = New System.Drawing.Point(20, 23)
        Me.Label1.Text = "间隔符："
        Me.ComboBox1.Location = New System.Drawing.Point(150, 20)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Text = "-"
        Me.Button1.Location = New System.Drawing.Point(40, 60)
        Me.Button1.Name = "Button1"
        Me.Button1.Text = "确定"
        Me.Button2.Location = New System.Drawing.Point(170, 60)
        Me.Button2.Name = "Button2"
        Me.Button2.Text = "退出"
        Me.ComboBox1.Items.AddRange(New Object() {"-", "/", ".", "年"})
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label1, Me.ComboBox1, Me.Button1, Me.Button2})
        Me.ClientSize = New System.Drawing.Size(290, 100)
        Me.Name = "Z日期间隔符"
        Me.Text = "日期间隔符"
        Me.ResumeLayout(False)
    End Sub
    Friend WithEvents Label1 As New System.Windows.Forms.Label
    Friend WithEvents ComboBox1 As New System.Windows.Forms.ComboBox
    Friend WithEvents Button1 As New System.Windows.Forms.Button
    Friend WithEvents Button2 As New System.Windows.Forms.Button
End Class
