<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 中新添收人
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Size = New System.Drawing.Size(70, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "邮箱地址："
        Me.TextBox1.Location = New System.Drawing.Point(85, 12)
        Me.TextBox1.Size = New System.Drawing.Size(200, 21)
        Me.TextBox1.Name = "TextBox1"
        Me.Label2.Location = New System.Drawing.Point(12, 45)
        Me.Label2.Size = New System.Drawing.Size(70, 20)
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "姓名："
        Me.TextBox2.Location = New System.Drawing.Point(85, 42)
        Me.TextBox2.Size = New System.Drawing.Size(200, 21)
        Me.TextBox2.Name = "TextBox2"
        Me.Label3.Location = New System.Drawing.Point(12, 75)
        Me.Label3.Size = New System.Drawing.Size(70, 20)
        Me.Label3.Name = "Label3"
        Me.Label3.Text = "性别："
        Me.ComboBox1.Location = New System.Drawing.Point(85, 72)
        Me.ComboBox1.Size = New System.Drawing.Size(200, 21)
        Me.ComboBox1.Name = "ComboBox1"
        Me.Label4.Location = New System.Drawing.Point(12, 105)
        Me.Label4.Size = New System.Drawing.Size(70, 20)
        Me.Label4.Name = "Label4"
        Me.Label4.Text = "自定义："
        Me.TextBox3.Location = New System.Drawing.Point(85, 102)
        Me.TextBox3.Size = New System.Drawing.Size(200, 21)
        Me.TextBox3.Name = "TextBox3"
        Me.ComboBox1.Items.AddRange(New Object() {"男", "女"})
        Me.Button1.Location = New System.Drawing.Point(85, 135)
        Me.Button1.Name = "Button1"
        Me.Button1.Text = "确定"
        Me.Button2.Location = New System.Drawing.Point(185, 135)
        Me.Button2.Name = "Button2"
        Me.Button2.Text = "退出"
        Me.ClientSize = New System.Drawing.Size(300, 170)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.TextBox2)
        Me.Controls.Add(Me.ComboBox1)
        Me.Controls.Add(Me.TextBox3)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Button2)
        Me.Name = "中新添收人"
        Me.Text = "新添收件人"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
End Class
