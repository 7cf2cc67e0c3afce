<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class G文本转数值
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.Label1.Location = New System.Drawing.Point(20, 20)
        Me.Label1.Size = New System.Drawing.Size(250, 40)
        Me.Label1.Text = "将选中区域中以文本存储的数字转为数值。"
        Me.Button1.Location = New System.Drawing.Point(40, 70)
        Me.Button1.Name = "Button1"
        Me.Button1.Text = "确定"
        Me.Button2.Location = New System.Drawing.Point(170, 70)
        Me.Button2.Name = "Button2"
        Me.Button2.Text = "退出"
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label1, Me.Button1, Me.Button2})
        Me.ClientSize = New System.Drawing.Size(290, 110)
        Me.Name = "G文本转数值"
        Me.Text = "文本转数值"
        Me.ResumeLayout(False)
    End Sub
    Friend WithEvents Label1 As New System.Windows.Forms.Label
    Friend WithEvents Button1 As New System.Windows.Forms.Button
    Friend WithEvents Button2 As New System.Windows.Forms.Button
End Class
