<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Z万元后缀
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.ClientSize = New System.Drawing.Size(300, 160)
        Me.Name = "Z万元后缀"
        Me.Text = "Z万元后缀"
        Me.ResumeLayout(False)
    End Sub
End Class
