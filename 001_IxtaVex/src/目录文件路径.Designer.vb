<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 目录文件路径
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.ClientSize = New System.Drawing.Size(300, 160)
        Me.Name = "目录文件路径"
        Me.Text = "目录文件路径"
        Me.ResumeLayout(False)
    End Sub
End Class
