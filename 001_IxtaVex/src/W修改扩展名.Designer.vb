<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class W修改扩展名
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.ClientSize = New System.Drawing.Size(300, 160)
        Me.Name = "W修改扩展名"
        Me.Text = "W修改扩展名"
        Me.ResumeLayout(False)
    End Sub
End Class
