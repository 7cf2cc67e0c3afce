<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 序号
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Text1 = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Text2 = New System.Windows.Forms.TextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Size = New System.Drawing.Size(80, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "起始序号："
        Me.Text1.Location = New System.Drawing.Point(95, 12)
        Me.Text1.Size = New System.Drawing.Size(180, 21)
        Me.Text1.Name = "Text1"
        Me.Text1.Text = "1"
        Me.Label2.Location = New System.Drawing.Point(12, 45)
        Me.Label2.Size = New System.Drawing.Size(80, 20)
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "连接符："
        Me.Text2.Location = New System.Drawing.Point(95, 42)
        Me.Text2.Size = New System.Drawing.Size(180, 21)
        Me.Text2.Name = "Text2"
        Me.Text2.Text = "_"
        Me.Button1.Location = New System.Drawing.Point(95, 75)
        Me.Button1.Size = New System.Drawing.Size(110, 23)
        Me.Button1.Name = "Button1"
        Me.Button1.Text = "选择文件并开始"
        Me.Button2.Location = New System.Drawing.Point(210, 75)
        Me.Button2.Size = New System.Drawing.Size(65, 23)
        Me.Button2.Name = "Button2"
        Me.Button2.Text = "退出"
        Me.ClientSize = New System.Drawing.Size(290, 110)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Text1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Text2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Button2)
        Me.Name = "序号"
        Me.Text = "文件名添加序号"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Text1 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Text2 As System.Windows.Forms.TextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
End Class
