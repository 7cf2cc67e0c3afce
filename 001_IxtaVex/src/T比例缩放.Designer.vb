<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class T比例缩放
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.ClientSize = New System.Drawing.Size(300, 160)
        Me.Name = "T比例缩放"
        Me.Text = "T比例缩放"
        Me.ResumeLayout(False)
    End Sub
End Class
