<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 分发窗体
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Text3 = New System.Windows.Forms.TextBox()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.Text3.Location = New System.Drawing.Point(12, 12)
        Me.Text3.Name = "Text3"
        Me.Text3.Size = New System.Drawing.Size(360, 21)
        Me.Button7.Location = New System.Drawing.Point(12, 44)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(240, 25)
        Me.Button7.Text = "添加附件"
        Me.Button1.Location = New System.Drawing.Point(260, 44)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(112, 25)
        Me.Button1.Text = "选择收件人"
        Me.ClientSize = New System.Drawing.Size(384, 82)
        Me.Controls.Add(Me.Text3)
        Me.Controls.Add(Me.Button7)
        Me.Controls.Add(Me.Button1)
        Me.Name = "分发窗体"
        Me.Text = "分发"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
    Friend WithEvents Text3 As System.Windows.Forms.TextBox
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
End Class
