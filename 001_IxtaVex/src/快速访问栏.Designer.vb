<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 快速访问栏
    Inherits System.Windows.Forms.Form
    Friend WithEvents ListBox1 As New System.Windows.Forms.ListBox

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.ListBox1.Location = New Point(0, 0)
        Me.ListBox1.Size = New Size(160, 200)
        Me.TopMost = True
        Me.Controls.AddRange({Me.ListBox1})
        Me.ClientSize = New System.Drawing.Size(160, 200)
        Me.Name = "快速访问栏"
        Me.Text = "快速访问栏"
        Me.ResumeLayout(False)
    End Sub
End Class
