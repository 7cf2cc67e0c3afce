<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 快速访问栏
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.ClientSize = New System.Drawing.Size(300, 160)
        Me.Name = "快速访问栏"
        Me.Text = "快速访问栏"
        Me.ResumeLayout(False)
    End Sub
End Class
