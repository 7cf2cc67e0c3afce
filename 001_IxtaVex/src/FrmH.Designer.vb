<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmH
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.确定 = New System.Windows.Forms.Button()
        Me.退出 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.Label1.Location = New System.Drawing.Point(20, 20)
        Me.Label1.Size = New System.Drawing.Size(260, 50)
        Me.Label1.Name = "Label1"
        Me.确定.Location = New System.Drawing.Point(60, 100)
        Me.确定.Name = "确定"
        Me.确定.Text = "确定"
        Me.退出.Location = New System.Drawing.Point(160, 100)
        Me.退出.Name = "退出"
        Me.退出.Text = "退出"
        Me.ClientSize = New System.Drawing.Size(300, 150)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.确定)
        Me.Controls.Add(Me.退出)
        Me.Name = "FrmH"
        Me.Text = "确认"
        Me.ResumeLayout(False)
    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents 确定 As System.Windows.Forms.Button
    Friend WithEvents 退出 As System.Windows.Forms.Button
End Class
