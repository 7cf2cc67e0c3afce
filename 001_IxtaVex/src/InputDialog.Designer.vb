<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class InputDialog
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.确定 = New System.Windows.Forms.Button()
        Me.退出 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.TextBox1.Location = New System.Drawing.Point(20, 30)
        Me.TextBox1.Size = New System.Drawing.Size(260, 21)
        Me.TextBox1.Name = "TextBox1"
        Me.确定.Location = New System.Drawing.Point(60, 100)
        Me.确定.Name = "确定"
        Me.确定.Text = "确定"
        Me.退出.Location = New System.Drawing.Point(160, 100)
        Me.退出.Name = "退出"
        Me.退出.Text = "退出"
        Me.ClientSize = New System.Drawing.Size(300, 150)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.确定)
        Me.Controls.Add(Me.退出)
        Me.Name = "InputDialog"
        Me.Text = "输入"
        Me.ResumeLayout(False)
    End Sub
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents 确定 As System.Windows.Forms.Button
    Friend WithEvents 退出 As System.Windows.Forms.Button
End Class
