<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 清除横线
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.ClientSize = New System.Drawing.Size(300, 160)
        Me.Name = "清除横线"
        Me.Text = "清除横线"
        Me.ResumeLayout(False)
    End Sub
End Class
