<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 清除页脚
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.ClientSize = New System.Drawing.Size(300, 160)
        Me.Name = "清除页脚"
        Me.Text = "清除页脚"
        Me.ResumeLayout(False)
    End Sub
End Class
