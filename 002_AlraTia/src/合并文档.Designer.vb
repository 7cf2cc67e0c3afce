<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 合并文档
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.Label1.Location = New System.Drawing.Point(12, 18)
        Me.Label1.AutoSize = True
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "选择的文档插入到当前文档末尾"
        Me.Button2.Location = New System.Drawing.Point(110, 45)
        Me.Button2.Name = "Button2"
        Me.Button2.Text = "确  定"
        Me.Button1.Location = New System.Drawing.Point(200, 45)
        Me.Button1.Name = "Button1"
        Me.Button1.Text = "退  出"
        Me.ClientSize = New System.Drawing.Size(300, 83)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label1, Me.Button2, Me.Button1})
        Me.Name = "合并文档"
        Me.Text = "合并文档"
        Me.ResumeLayout(False)
    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Button2, Button1 As System.Windows.Forms.Button
End Class
