<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 批量打印g
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.ClientSize = New System.Drawing.Size(300, 160)
        Me.Name = "批量打印g"
        Me.Text = "批量打印g"
        Me.ResumeLayout(False)
    End Sub
End Class
