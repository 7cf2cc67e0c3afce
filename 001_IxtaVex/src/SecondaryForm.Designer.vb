<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SecondaryForm
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.不再显示 = New System.Windows.Forms.Button()
        Me.退出 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.Label1.Location = New System.Drawing.Point(20, 20)
        Me.Label1.Size = New System.Drawing.Size(260, 70)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "提示：在弹出的插入函数向导中填写各参数，点确定后函数写入当前单元格。"
        Me.不再显示.Location = New System.Drawing.Point(60, 100)
        Me.不再显示.Name = "不再显示"
        Me.不再显示.Text = "不再显示"
        Me.退出.Location = New System.Drawing.Point(160, 100)
        Me.退出.Name = "退出"
        Me.退出.Text = "退出"
        Me.ClientSize = New System.Drawing.Size(300, 150)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.不再显示)
        Me.Controls.Add(Me.退出)
        Me.Name = "SecondaryForm"
        Me.Text = "提示"
        Me.ResumeLayout(False)
    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents 不再显示 As System.Windows.Forms.Button
    Friend WithEvents 退出 As System.Windows.Forms.Button
End Class
