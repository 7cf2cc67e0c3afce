<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 警告
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Size = New System.Drawing.Size(276, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = ""
        Me.Button1.Location = New System.Drawing.Point(110, 50)
        Me.Button1.Name = "Button1"
        Me.Button1.Text = "确定"
        Me.ClientSize = New System.Drawing.Size(300, 90)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Button1)
        Me.Name = "警告"
        Me.Text = "警告"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
End Class
