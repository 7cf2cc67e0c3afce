<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 序号
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.ClientSize = New System.Drawing.Size(300, 160)
        Me.Name = "序号"
        Me.Text = "序号"
        Me.ResumeLayout(False)
    End Sub
End Class
