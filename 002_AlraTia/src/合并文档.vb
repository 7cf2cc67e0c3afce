''' <summary>
''' Appends the documents picked in the file dialog, one after another, to the end of the active
''' document.
''' </summary>
Public Class 合并文档
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Dim d = Globals.ThisAddIn.Application.ActiveDocument, fs = 选择文档()
        If fs Is Nothing Then Exit Sub
        For Each f In fs
            ' The end is read again on each pass, so each file lands after the one inserted before
            ' it.
            d.Range(d.Content.End, d.Content.End).InsertFile(f)
        Next
        Me.Close()
    End Sub
End Class
