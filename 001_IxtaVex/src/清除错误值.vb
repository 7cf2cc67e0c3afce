''' <summary>
''' Clears the selected cells that show an Excel error value.
''' </summary>
Public Class 清除错误值
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        On Error Resume Next
        For Each c In Globals.ThisAddIn.Application.Selection
            ' Spaces on both sides match whole error texts only, so an empty cell or N/A never
            ' matches.
            If InStr(" #NULL! #DIV/0! #VALUE! #REF! #NAME? #NUM! #N/A ", " " & c.Text & " ") > 0 Then c.ClearContents()
        Next
        Me.Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub
End Class
