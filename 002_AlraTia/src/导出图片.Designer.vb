<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 导出图片
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.ClientSize = New System.Drawing.Size(300, 160)
        Me.Name = "导出图片"
        Me.Text = "导出图片"
        Me.ResumeLayout(False)
    End Sub
End Class
