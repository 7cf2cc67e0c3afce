<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 加载函数
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.是 = New System.Windows.Forms.Button()
        Me.否 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.Label1.Location = New System.Drawing.Point(20, 20)
        Me.Label1.Size = New System.Drawing.Size(260, 50)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "函数加载项尚未加载，是否现在加载？"
        Me.是.Location = New System.Drawing.Point(60, 100)
        Me.是.Name = "是"
        Me.是.Text = "是"
        Me.否.Location = New System.Drawing.Point(160, 100)
        Me.否.Name = "否"
        Me.否.Text = "否"
        Me.ClientSize = New System.Drawing.Size(300, 150)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.是)
        Me.Controls.Add(Me.否)
        Me.Name = "加载函数"
        Me.Text = "加载函数"
        Me.ResumeLayout(False)
    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents 是 As System.Windows.Forms.Button
    Friend WithEvents 否 As System.Windows.Forms.Button
End Class
