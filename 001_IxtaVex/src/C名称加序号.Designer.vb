<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class C名称加序号
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.ClientSize = New System.Drawing.Size(300, 160)
        Me.Name = "C名称加序号"
        Me.Text = "C名称加序号"
        Me.ResumeLayout(False)
    End Sub
End Class
