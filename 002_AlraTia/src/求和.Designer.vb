<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 求和
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.ClientSize = New System.Drawing.Size(300, 160)
        Me.Name = "求和"
        Me.Text = "求和"
        Me.ResumeLayout(False)
    End Sub
End Class
