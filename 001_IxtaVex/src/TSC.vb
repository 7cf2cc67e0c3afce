''' <summary>
''' Lets the user pick a colour in a dialog, shows its red, green and blue values on the form and
''' fills the selected cells' interior with it; the second button only closes the form.
''' </summary>
Public Class TSC
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        On Error Resume Next
        ' The chosen colour fills the selection and its RGB is shown.
        If ColorDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            Dim c = ColorDialog1.Color
            Label1.Text = "RGB：" & c.R & "," & c.G & "," & c.B
            Globals.ThisAddIn.Application.Selection.Interior.Color = RGB(c.R, c.G, c.B)
        End If
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub
End Class
