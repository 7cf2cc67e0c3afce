<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 综合设置
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.ClientSize = New System.Drawing.Size(300, 160)
        Me.Name = "综合设置"
        Me.Text = "综合设置"
        Me.ResumeLayout(False)
    End Sub
End Class
