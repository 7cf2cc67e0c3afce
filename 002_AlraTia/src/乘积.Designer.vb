<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 乘积
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.ClientSize = New System.Drawing.Size(300, 160)
        Me.Name = "乘积"
        Me.Text = "乘积"
        Me.ResumeLayout(False)
    End Sub
End Class
