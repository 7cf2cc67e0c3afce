<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TA4图
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.ClientSize = New System.Drawing.Size(300, 160)
        Me.Name = "TA4图"
        Me.Text = "TA4图"
        Me.ResumeLayout(False)
    End Sub
End Class
