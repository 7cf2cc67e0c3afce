<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Z文字上下标
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.RadioButton1.Location = New System.Drawing.Point(30, 20)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Text = "数字上标"
        Me.RadioButton2.Location = New System.Drawing.Point(150, 20)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Text = "数字下标"
        Me.Button1.Location = New System.Drawing.Point(40, 60)
        Me.Button1.Name = "Button1"
        Me.Button1.Text = "确定"
        Me.Button2.Location = New System.Drawing.Point(170, 60)
        Me.Button2.Name = "Button2"
        Me.Button2.Text = "退出"
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.RadioButton1, Me.RadioButton2, Me.Button1, Me.Button2})
        Me.ClientSize = New System.Drawing.Size(290, 100)
        Me.Name = "Z文字上下标"
        Me.Text = "文字上下标"
        Me.ResumeLayout(False)
    End Sub
    Friend WithEvents RadioButton1 As New System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As New System.Windows.Forms.RadioButton
    Friend WithEvents Button1 As New System.Windows.Forms.Button
    Friend WithEvents Button2 As New System.Windows.Forms.Button
End Class
