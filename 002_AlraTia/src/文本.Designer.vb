<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 文本
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Text1 = New System.Windows.Forms.TextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.Label1.Location = New System.Drawing.Point(12, 10)
        Me.Label1.Size = New System.Drawing.Size(266, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "新文件名（每行一个，按所选文件的顺序）："
        Me.Text1.Location = New System.Drawing.Point(12, 32)
        Me.Text1.Size = New System.Drawing.Size(266, 170)
        Me.Text1.Name = "Text1"
        Me.Text1.Multiline = True
        Me.Text1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.Button1.Location = New System.Drawing.Point(95, 215)
        Me.Button1.Size = New System.Drawing.Size(110, 23)
        Me.Button1.Name = "Button1"
        Me.Button1.Text = "选择文件并开始"
        Me.Button2.Location = New System.Drawing.Point(210, 215)
        Me.Button2.Size = New System.Drawing.Size(65, 23)
        Me.Button2.Name = "Button2"
        Me.Button2.Text = "退出"
        Me.ClientSize = New System.Drawing.Size(290, 250)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Text1)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Button2)
        Me.Name = "文本"
        Me.Text = "按文本重命名文件"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Text1 As System.Windows.Forms.TextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
End Class
