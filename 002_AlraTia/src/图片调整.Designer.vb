<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 图片调整
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.ClientSize = New System.Drawing.Size(300, 160)
        Me.Name = "图片调整"
        Me.Text = "图片调整"
        Me.ResumeLayout(False)
    End Sub
End Class
