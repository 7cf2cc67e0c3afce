<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 导出工作表
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.ClientSize = New System.Drawing.Size(300, 160)
        Me.Name = "导出工作表"
        Me.Text = "导出工作表"
        Me.ResumeLayout(False)
    End Sub
End Class
