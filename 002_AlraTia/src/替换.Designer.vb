<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 替换
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.ClientSize = New System.Drawing.Size(300, 160)
        Me.Name = "替换"
        Me.Text = "替换"
        Me.ResumeLayout(False)
    End Sub
End Class
