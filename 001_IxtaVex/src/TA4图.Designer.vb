<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TA4图
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.Label1.Location = New System.Drawing.Point(20, 20)
        Me.Label1.Size = New System.Drawing.Size(250, 40)
        Me.Label1.Text = "A4纸张，选中区域为打印区域并缩放到一页。"
        Me.Button1.Location = New System.Drawing.Point(40, 70)
        Me.Button1.Name = "Button1"
        Me.Button1.Text = "确定"
        Me.Button2.Location = New System.Drawing.Point(170, 70)
        Me.Button2.Name = "Button2"
        Me.Button2.Text = "退出"
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label1, Me.Button1, Me.Button2})
        Me.ClientSize = New System.Drawing.Size(290, 110)
        Me.Name = "TA4图"
        Me.Text = "A4图"
        Me.ResumeLayout(False)
    End Sub
    Friend WithEvents Label1 As New System.Windows.Forms.Label
    Friend WithEvents Button1 As New System.Windows.Forms.Button
    Friend WithEvents Button2 As New System.Windows.Forms.Button
End Class
