Public Class TSC
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        On Error Resume Next
        If ColorDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then 填色(ColorDialog1.Color)
    End Sub

    ''' <summary>Fills the selection with the colour and shows its RGB.</summary>
    Public Sub 填色(c As Color)
        On Error Resume Next
        Label1.Text = "RGB：" & c.R & "," & c.G & "," & c.B
        Globals.ThisAddIn.Application.Selection.Interior.Color = RGB(c.R, c.G, c.B)
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub
End Class
