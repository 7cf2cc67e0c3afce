<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 查找替换X
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Text1 = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Text2 = New System.Windows.Forms.TextBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.Label1.Location = New System.Drawing.Point(12, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "正则表达式："
        Me.Text1.Location = New System.Drawing.Point(112, 15)
        Me.Text1.Name = "Text1"
        Me.Label2.Location = New System.Drawing.Point(12, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "替换为："
        Me.Text2.Location = New System.Drawing.Point(112, 45)
        Me.Text2.Name = "Text2"
        Me.Button2.Location = New System.Drawing.Point(110, 75)
        Me.Button2.Name = "Button2"
        Me.Button2.Text = "确  定"
        Me.Button1.Location = New System.Drawing.Point(200, 75)
        Me.Button1.Name = "Button1"
        Me.Button1.Text = "退  出"
        Me.ClientSize = New System.Drawing.Size(300, 113)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label1, Me.Text1, Me.Label2, Me.Text2, Me.Button2, Me.Button1})
        Me.Name = "查找替换X"
        Me.Text = "多文档正则替换"
        Me.ResumeLayout(False)
    End Sub
    Friend WithEvents Label1, Label2 As System.Windows.Forms.Label
    Friend WithEvents Text1, Text2 As System.Windows.Forms.TextBox
    Friend WithEvents Button2, Button1 As System.Windows.Forms.Button
End Class
