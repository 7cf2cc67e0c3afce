<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 小计分类
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.ClientSize = New System.Drawing.Size(300, 160)
        Me.Name = "小计分类"
        Me.Text = "小计分类"
        Me.ResumeLayout(False)
    End Sub
End Class
