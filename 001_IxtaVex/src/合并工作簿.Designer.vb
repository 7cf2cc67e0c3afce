<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 合并工作簿
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.ClientSize = New System.Drawing.Size(300, 160)
        Me.Name = "合并工作簿"
        Me.Text = "合并工作簿"
        Me.ResumeLayout(False)
    End Sub
End Class
