<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class W序号
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.ClientSize = New System.Drawing.Size(300, 160)
        Me.Name = "W序号"
        Me.Text = "W序号"
        Me.ResumeLayout(False)
    End Sub
End Class
