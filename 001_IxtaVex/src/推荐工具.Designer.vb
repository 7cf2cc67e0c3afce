<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 推荐工具
    Inherits System.Windows.Forms.Form
    Friend WithEvents Label1 As New System.Windows.Forms.Label
    Friend WithEvents 退出 As New System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.Label1.Location = New Point(12, 12)
        Me.Label1.Size = New Size(396, 90)
        Me.Label1.Text = "IxtaVex（Excel）：批注、填充、插入、导出、合并、排序、替换、特殊、新整理、小计、函数、批量工具、D-Ray 函数、工具、窗口、财务函数、SYRINIA 函数" & vbCrLf & vbCrLf & "AlraTia（Word）：文档工具组、文档打印组、文档维护组、文档转换组、文档清理组、小功能、其他"
        Me.退出.Location = New Point(335, 114)
        Me.退出.Text = "退出"
        Me.Controls.AddRange({Me.Label1, Me.退出})
        Me.ClientSize = New System.Drawing.Size(420, 142)
        Me.Name = "推荐工具"
        Me.Text = "推荐工具"
        Me.ResumeLayout(False)
    End Sub
End Class
