<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 清楚数据有效性
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.ClientSize = New System.Drawing.Size(300, 160)
        Me.Name = "清楚数据有效性"
        Me.Text = "清楚数据有效性"
        Me.ResumeLayout(False)
    End Sub
End Class
