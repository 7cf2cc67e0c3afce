<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 文档排版
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.ClientSize = New System.Drawing.Size(300, 160)
        Me.Name = "文档排版"
        Me.Text = "文档排版"
        Me.ResumeLayout(False)
    End Sub
End Class
