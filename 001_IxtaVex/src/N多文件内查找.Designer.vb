<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class N多文件内查找
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.ClientSize = New System.Drawing.Size(300, 160)
        Me.Name = "N多文件内查找"
        Me.Text = "N多文件内查找"
        Me.ResumeLayout(False)
    End Sub
End Class
