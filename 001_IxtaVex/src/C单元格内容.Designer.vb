<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class C单元格内容
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.ClientSize = New System.Drawing.Size(300, 160)
        Me.Name = "C单元格内容"
        Me.Text = "C单元格内容"
        Me.ResumeLayout(False)
    End Sub
End Class
