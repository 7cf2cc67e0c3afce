<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class C工作表重命名
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.ClientSize = New System.Drawing.Size(300, 160)
        Me.Name = "C工作表重命名"
        Me.Text = "C工作表重命名"
        Me.ResumeLayout(False)
    End Sub
End Class
