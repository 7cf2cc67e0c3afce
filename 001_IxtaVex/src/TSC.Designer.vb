<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TSC
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.Label1.Location = New System.Drawing.Point(20, 23)
        Me.Label1.Size = New System.Drawing.Size(150, 23)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "RGB："
        Me.Button1.Location = New System.Drawing.Point(40, 60)
        Me.Button1.Name = "Button1"
        Me.Button1.Text = "选择颜色"
        Me.Button2.Location = New System.Drawing.Point(170, 60)
        Me.Button2.Name = "Button2"
        Me.Button2.Text = "退出"
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label1, Me.Button1, Me.Button2})
        Me.ClientSize = New System.Drawing.Size(290, 100)
        Me.Name = "TSC"
        Me.Text = "TSC"
        Me.ResumeLayout(False)
    End Sub
    Friend WithEvents Label1 As New System.Windows.Forms.Label
    Friend WithEvents Button1 As New System.Windows.Forms.Button
    Friend WithEvents Button2 As New System.Windows.Forms.Button
    Friend WithEvents ColorDialog1 As New System.Windows.Forms.ColorDialog
End Class
