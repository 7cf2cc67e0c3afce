<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 中英标点
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.ClientSize = New System.Drawing.Size(300, 160)
        Me.Name = "中英标点"
        Me.Text = "中英标点"
        Me.ResumeLayout(False)
    End Sub
End Class
