<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmE
    Inherits System.Windows.Forms.Form
    Friend WithEvents Button1 As New System.Windows.Forms.Button
    Friend WithEvents Button2 As New System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.Button1.Location = New Point(40, 20)
        Me.Button1.Text = "单面打印"
        Me.Button2.Location = New Point(160, 20)
        Me.Button2.Text = "双面打印"
        Me.Controls.AddRange({Me.Button1, Me.Button2})
        Me.ClientSize = New System.Drawing.Size(300, 60)
        Me.Name = "FrmE"
        Me.Text = "选择打印方式"
        Me.ResumeLayout(False)
    End Sub
End Class
