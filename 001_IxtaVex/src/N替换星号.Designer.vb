<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class N替换星号
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.ClientSize = New System.Drawing.Size(300, 160)
        Me.Name = "N替换星号"
        Me.Text = "N替换星号"
        Me.ResumeLayout(False)
    End Sub
End Class
