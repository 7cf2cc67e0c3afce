<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 查找替换
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.ClientSize = New System.Drawing.Size(300, 160)
        Me.Name = "查找替换"
        Me.Text = "查找替换"
        Me.ResumeLayout(False)
    End Sub
End Class
