<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class N批注
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.ClientSize = New System.Drawing.Size(300, 160)
        Me.Name = "N批注"
        Me.Text = "N批注"
        Me.ResumeLayout(False)
    End Sub
End Class
