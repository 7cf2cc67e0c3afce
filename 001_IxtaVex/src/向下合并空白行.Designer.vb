<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 向下合并空白行
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.ClientSize = New System.Drawing.Size(300, 160)
        Me.Name = "向下合并空白行"
        Me.Text = "向下合并空白行"
        Me.ResumeLayout(False)
    End Sub
End Class
