<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 插入页码
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.ClientSize = New System.Drawing.Size(300, 160)
        Me.Name = "插入页码"
        Me.Text = "插入页码"
        Me.ResumeLayout(False)
    End Sub
End Class
