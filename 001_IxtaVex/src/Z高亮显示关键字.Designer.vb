<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Z高亮显示关键字
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.ClientSize = New System.Drawing.Size(300, 160)
        Me.Name = "Z高亮显示关键字"
        Me.Text = "Z高亮显示关键字"
        Me.ResumeLayout(False)
    End Sub
End Class
