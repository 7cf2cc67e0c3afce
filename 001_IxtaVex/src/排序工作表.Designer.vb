<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 排序工作表
    Inherits System.Windows.Forms.Form
    Friend WithEvents RadioButton1 As New System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As New System.Windows.Forms.RadioButton
    Friend WithEvents Button1 As New System.Windows.Forms.Button
    Friend WithEvents Button2 As New System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.RadioButton1.Location = New Point(40, 12)
        Me.RadioButton1.Text = "升序"
        Me.RadioButton2.Location = New Point(160, 12)
        Me.RadioButton2.Text = "降序"
        Me.Button1.Location = New Point(60, 50)
        Me.Button1.Text = "确定"
        Me.Button2.Location = New Point(160, 50)
        Me.Button2.Text = "退出"
        Me.RadioButton1.Checked = True
        Me.Controls.AddRange({Me.RadioButton1, Me.RadioButton2, Me.Button1, Me.Button2})
        Me.ClientSize = New System.Drawing.Size(300, 90)
        Me.Name = "排序工作表"
        Me.Text = "排序工作表"
        Me.ResumeLayout(False)
    End Sub
End Class
