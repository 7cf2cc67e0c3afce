<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 批量删除
    Inherits System.Windows.Forms.Form
    Friend WithEvents CheckedListBox1 As New System.Windows.Forms.CheckedListBox
    Friend WithEvents Button1 As New System.Windows.Forms.Button
    Friend WithEvents Button2 As New System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.CheckedListBox1.Location = New Point(12, 12)
        Me.CheckedListBox1.Size = New Size(200, 150)
        Me.Button1.Location = New Point(225, 12)
        Me.Button1.Text = "删除"
        Me.Button2.Location = New Point(225, 45)
        Me.Button2.Text = "退出"
        Me.Controls.AddRange({Me.CheckedListBox1, Me.Button1, Me.Button2})
        Me.ClientSize = New System.Drawing.Size(310, 175)
        Me.Name = "批量删除"
        Me.Text = "批量删除"
        Me.ResumeLayout(False)
    End Sub
End Class
