<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 拼音标注
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.ClientSize = New System.Drawing.Size(300, 160)
        Me.Name = "拼音标注"
        Me.Text = "拼音标注"
        Me.ResumeLayout(False)
    End Sub
End Class
