<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class G函数失效
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.ClientSize = New System.Drawing.Size(300, 160)
        Me.Name = "G函数失效"
        Me.Text = "G函数失效"
        Me.ResumeLayout(False)
    End Sub
End Class
