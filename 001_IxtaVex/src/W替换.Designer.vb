<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class W替换
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.ClientSize = New System.Drawing.Size(300, 160)
        Me.Name = "W替换"
        Me.Text = "W替换"
        Me.ResumeLayout(False)
    End Sub
End Class
