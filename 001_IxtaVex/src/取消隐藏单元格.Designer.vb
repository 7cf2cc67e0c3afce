<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 取消隐藏单元格
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.ClientSize = New System.Drawing.Size(300, 160)
        Me.Name = "取消隐藏单元格"
        Me.Text = "取消隐藏单元格"
        Me.ResumeLayout(False)
    End Sub
End Class
