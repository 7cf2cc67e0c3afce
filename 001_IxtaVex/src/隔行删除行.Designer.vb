<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 隔行删除行
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.ClientSize = New System.Drawing.Size(300, 160)
        Me.Name = "隔行删除行"
        Me.Text = "隔行删除行"
        Me.ResumeLayout(False)
    End Sub
End Class
