<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmMsg
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Size = New System.Drawing.Size(276, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "选择的文件少于两个，是否重新选择？"
        Me.Button1.Location = New System.Drawing.Point(60, 50)
        Me.Button1.Name = "Button1"
        Me.Button1.Text = "是"
        Me.Button2.Location = New System.Drawing.Point(160, 50)
        Me.Button2.Name = "Button2"
        Me.Button2.Text = "否"
        Me.ClientSize = New System.Drawing.Size(300, 90)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Button2)
        Me.Name = "FrmMsg"
        Me.Text = "提示"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
End Class
