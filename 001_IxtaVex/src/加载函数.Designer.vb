<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 加载函数
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.ClientSize = New System.Drawing.Size(300, 160)
        Me.Name = "加载函数"
        Me.Text = "加载函数"
        Me.ResumeLayout(False)
    End Sub
End Class
