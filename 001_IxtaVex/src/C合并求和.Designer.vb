<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class C合并求和
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.ClientSize = New System.Drawing.Size(300, 160)
        Me.Name = "C合并求和"
        Me.Text = "C合并求和"
        Me.ResumeLayout(False)
    End Sub
End Class
