<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 删除空白行
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.确定 = New System.Windows.Forms.Button()
        Me.退出 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.确定.Location = New System.Drawing.Point(50, 110)
        Me.确定.Name = "确定"
        Me.确定.Text = "确定"
        Me.Controls.Add(Me.确定)
        Me.退出.Location = New System.Drawing.Point(170, 110)
        Me.退出.Name = "退出"
        Me.退出.Text = "退出"
        Me.Controls.Add(Me.退出)
        Me.ClientSize = New System.Drawing.Size(300, 160)
        Me.Name = "删除空白行"
        Me.Text = "删除空白行"
        Me.ResumeLayout(False)
    End Sub
    Friend WithEvents 确定 As System.Windows.Forms.Button
    Friend WithEvents 退出 As System.Windows.Forms.Button
End Class
