<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Z日期间隔符
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.ClientSize = New System.Drawing.Size(300, 160)
        Me.Name = "Z日期间隔符"
        Me.Text = "Z日期间隔符"
        Me.ResumeLayout(False)
    End Sub
End Class
