<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class G文本转数值
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.ClientSize = New System.Drawing.Size(300, 160)
        Me.Name = "G文本转数值"
        Me.Text = "G文本转数值"
        Me.ResumeLayout(False)
    End Sub
End Class
