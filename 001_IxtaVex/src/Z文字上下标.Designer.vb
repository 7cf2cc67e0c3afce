<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Z文字上下标
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.ClientSize = New System.Drawing.Size(300, 160)
        Me.Name = "Z文字上下标"
        Me.Text = "Z文字上下标"
        Me.ResumeLayout(False)
    End Sub
End Class
