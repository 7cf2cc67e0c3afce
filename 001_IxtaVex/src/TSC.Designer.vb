<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TSC
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.ClientSize = New System.Drawing.Size(300, 160)
        Me.Name = "TSC"
        Me.Text = "TSC"
        Me.ResumeLayout(False)
    End Sub
End Class
