<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class word格式转换
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.ClientSize = New System.Drawing.Size(300, 160)
        Me.Name = "word格式转换"
        Me.Text = "word格式转换"
        Me.ResumeLayout(False)
    End Sub
End Class
