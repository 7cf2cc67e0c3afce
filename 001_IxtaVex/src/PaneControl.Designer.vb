<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PaneControl
    Inherits System.Windows.Forms.UserControl

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.工作簿 = New System.Windows.Forms.ListBox()
        Me.工作表 = New System.Windows.Forms.ListBox()
        Me.SuspendLayout()
        Me.工作簿.Dock = System.Windows.Forms.DockStyle.Top
        Me.工作簿.Size = New System.Drawing.Size(200, 150)
        Me.工作簿.Name = "工作簿"
        Me.工作表.Dock = System.Windows.Forms.DockStyle.Fill
        Me.工作表.Name = "工作表"
        Me.Controls.Add(Me.工作表)
        Me.Controls.Add(Me.工作簿)
        Me.Size = New System.Drawing.Size(200, 400)
        Me.Name = "PaneControl"
        Me.ResumeLayout(False)
    End Sub
    Friend WithEvents 工作簿 As System.Windows.Forms.ListBox
    Friend WithEvents 工作表 As System.Windows.Forms.ListBox
End Class
