<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class G所见值
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.ClientSize = New System.Drawing.Size(300, 160)
        Me.Name = "G所见值"
        Me.Text = "G所见值"
        Me.ResumeLayout(False)
    End Sub
End Class
