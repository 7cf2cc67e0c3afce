<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 快速访问栏
    Inherits System.Windows.Forms.Form
    Friend WithEvents ListBox1 As New System.Windows.Forms.ListBox
    Friend WithEvents 退出 As New System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.ListBox1.Location = New Point(0, 0)
        Me.ListBox1.Size = New Size(160, 200)
        Me.TopMost = True
        Me.退出.Location = New Point(75, 204)
        Me.退出.Text = "退出"
        Me.Controls.AddRange({Me.ListBox1, Me.退出})
        Me.ClientSize = New System.Drawing.Size(160, 232)
        Me.Name = "快速访问栏"
        Me.Text = "快速访问栏"
        Me.ResumeLayout(False)
    End Sub
End Class
