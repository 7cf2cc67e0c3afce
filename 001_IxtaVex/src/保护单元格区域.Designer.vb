<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 保护单元格区域
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.ClientSize = New System.Drawing.Size(300, 160)
        Me.Name = "保护单元格区域"
        Me.Text = "保护单元格区域"
        Me.ResumeLayout(False)
    End Sub
End Class
