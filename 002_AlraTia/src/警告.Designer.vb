<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 警告
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.ClientSize = New System.Drawing.Size(300, 160)
        Me.Name = "警告"
        Me.Text = "警告"
        Me.ResumeLayout(False)
    End Sub
End Class
