<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 千分符
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.ClientSize = New System.Drawing.Size(300, 160)
        Me.Name = "千分符"
        Me.Text = "千分符"
        Me.ResumeLayout(False)
    End Sub
End Class
