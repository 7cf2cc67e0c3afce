<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 屏幕画笔
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.ClientSize = New System.Drawing.Size(300, 160)
        Me.Name = "屏幕画笔"
        Me.Text = "屏幕画笔"
        Me.ResumeLayout(False)
    End Sub
End Class
