<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 中英标点
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.RadioButton1.Location = New System.Drawing.Point(12, 15)
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Text = "英文标点转中文"
        Me.RadioButton2.Location = New System.Drawing.Point(12, 45)
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Text = "中文标点转英文"
        Me.Button2.Location = New System.Drawing.Point(110, 75)
        Me.Button2.Name = "Button2"
        Me.Button2.Text = "确  定"
        Me.Button1.Location = New System.Drawing.Point(200, 75)
        Me.Button1.Name = "Button1"
        Me.Button1.Text = "退  出"
        Me.ClientSize = New System.Drawing.Size(300, 113)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.RadioButton1, Me.RadioButton2, Me.Button2, Me.Button1})
        Me.Name = "中英标点"
        Me.Text = "中英标点"
        Me.ResumeLayout(False)
    End Sub
    Friend WithEvents RadioButton1, RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents Button2, Button1 As System.Windows.Forms.Button
End Class
