<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 文本
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.ClientSize = New System.Drawing.Size(300, 160)
        Me.Name = "文本"
        Me.Text = "文本"
        Me.ResumeLayout(False)
    End Sub
End Class
