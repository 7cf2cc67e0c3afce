<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class T单元格行高
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.ClientSize = New System.Drawing.Size(300, 160)
        Me.Name = "T单元格行高"
        Me.Text = "T单元格行高"
        Me.ResumeLayout(False)
    End Sub
End Class
