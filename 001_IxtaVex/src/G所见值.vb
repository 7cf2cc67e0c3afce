''' <summary>
''' Turns each nonblank selected cell into text showing what it displayed: Text is read first, then
''' the format is set to text and Text is written back.
''' </summary>
Public Class G所见值
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        On Error Resume Next
        For Each c In Globals.ThisAddIn.Application.Selection
            Dim t = c.Text
            If t <> "" Then
                c.NumberFormat = "@"
                c.Value = t
            End If
        Next
        Me.Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub
End Class
