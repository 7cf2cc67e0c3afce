<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Z隐藏
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.ClientSize = New System.Drawing.Size(300, 160)
        Me.Name = "Z隐藏"
        Me.Text = "Z隐藏"
        Me.ResumeLayout(False)
    End Sub
End Class
