<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 解除工作表保护
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.ClientSize = New System.Drawing.Size(300, 160)
        Me.Name = "解除工作表保护"
        Me.Text = "解除工作表保护"
        Me.ResumeLayout(False)
    End Sub
End Class
