<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 文档排版
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Text1 = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Text2 = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Text3 = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Text4 = New System.Windows.Forms.TextBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.Label1.Location = New System.Drawing.Point(12, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "字体："
        Me.Text1.Location = New System.Drawing.Point(112, 15)
        Me.Text1.Name = "Text1"
        Me.Text1.Text = "宋体"
        Me.Label2.Location = New System.Drawing.Point(12, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "字号(磅)："
        Me.Text2.Location = New System.Drawing.Point(112, 45)
        Me.Text2.Name = "Text2"
        Me.Text2.Text = "12"
        Me.Label3.Location = New System.Drawing.Point(12, 78)
        Me.Label3.Name = "Label3"
        Me.Label3.Text = "行距(磅)："
        Me.Text3.Location = New System.Drawing.Point(112, 75)
        Me.Text3.Name = "Text3"
        Me.Text3.Text = "20"
        Me.Label4.Location = New System.Drawing.Point(12, 108)
        Me.Label4.Name = "Label4"
        Me.Label4.Text = "首行缩进(字符)："
        Me.Text4.Location = New System.Drawing.Point(112, 105)
        Me.Text4.Name = "Text4"
        Me.Text4.Text = "2"
        Me.Button2.Location = New System.Drawing.Point(110, 135)
        Me.Button2.Name = "Button2"
        Me.Button2.Text = "确  定"
        Me.Button1.Location = New System.Drawing.Point(200, 135)
        Me.Button1.Name = "Button1"
        Me.Button1.Text = "退  出"
        Me.ClientSize = New System.Drawing.Size(300, 173)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label1, Me.Text1, Me.Label2, Me.Text2, Me.Label3, Me.Text3, Me.Label4, Me.Text4, Me.Button2, Me.Button1})
        Me.Name = "文档排版"
        Me.Text = "文档排版"
        Me.ResumeLayout(False)
    End Sub
    Friend WithEvents Label1, Label2, Label3, Label4 As System.Windows.Forms.Label
    Friend WithEvents Text1, Text2, Text3, Text4 As System.Windows.Forms.TextBox
    Friend WithEvents Button2, Button1 As System.Windows.Forms.Button
End Class
