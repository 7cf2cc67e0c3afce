<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 推荐工具
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.ClientSize = New System.Drawing.Size(300, 160)
        Me.Name = "推荐工具"
        Me.Text = "推荐工具"
        Me.ResumeLayout(False)
    End Sub
End Class
