<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Z英文字符大小写转换
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.ClientSize = New System.Drawing.Size(300, 160)
        Me.Name = "Z英文字符大小写转换"
        Me.Text = "Z英文字符大小写转换"
        Me.ResumeLayout(False)
    End Sub
End Class
