<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 抽样样本量
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.行数 = New System.Windows.Forms.TextBox()
        Me.确定 = New System.Windows.Forms.Button()
        Me.退出 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.Label1.Location = New System.Drawing.Point(20, 23)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "样本量："
        Me.Label1.Size = New System.Drawing.Size(130, 20)
        Me.Controls.Add(Me.Label1)
        Me.行数.Location = New System.Drawing.Point(150, 20)
        Me.行数.Name = "行数"
        Me.行数.Text = "10"
        Me.Controls.Add(Me.行数)
        Me.确定.Location = New System.Drawing.Point(50, 110)
        Me.确定.Name = "确定"
        Me.确定.Text = "确定"
        Me.Controls.Add(Me.确定)
        Me.退出.Location = New System.Drawing.Point(170, 110)
        Me.退出.Name = "退出"
        Me.退出.Text = "退出"
        Me.Controls.Add(Me.退出)
        Me.ClientSize = New System.Drawing.Size(300, 160)
        Me.Name = "抽样样本量"
        Me.Text = "抽样样本量"
        Me.ResumeLayout(False)
    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents 行数 As System.Windows.Forms.TextBox
    Friend WithEvents 确定 As System.Windows.Forms.Button
    Friend WithEvents 退出 As System.Windows.Forms.Button
End Class
