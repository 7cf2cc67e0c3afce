<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 关于软件
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.Label1.Location = New System.Drawing.Point(12, 12)
        Me.Label1.Size = New System.Drawing.Size(296, 60)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "AlraTia：Word 文档批量处理工具（文档排版、打印、维护、转换、清理和小功能）。"
        Me.Button1.Location = New System.Drawing.Point(120, 80)
        Me.Button1.Name = "Button1"
        Me.Button1.Text = "确定"
        Me.ClientSize = New System.Drawing.Size(320, 120)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Button1)
        Me.Name = "关于软件"
        Me.Text = "关于软件"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
End Class
