<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 图片批注
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.ClientSize = New System.Drawing.Size(300, 160)
        Me.Name = "图片批注"
        Me.Text = "图片批注"
        Me.ResumeLayout(False)
    End Sub
End Class
