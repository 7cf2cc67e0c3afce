<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 抽样随机
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.ClientSize = New System.Drawing.Size(300, 160)
        Me.Name = "抽样随机"
        Me.Text = "抽样随机"
        Me.ResumeLayout(False)
    End Sub
End Class
