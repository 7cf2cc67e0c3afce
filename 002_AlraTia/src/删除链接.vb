''' <summary>
''' Removes all hyperlinks from the active document, or reports that it has none and stays open.
''' </summary>
Public Class 删除链接
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Dim h = Globals.ThisAddIn.Application.ActiveDocument.Hyperlinks
        If h.Count = 0 Then
            MsgBox("文档中没有链接！")
            Exit Sub
        End If
        ' Counted downward, since deleting one link renumbers those after it.
        For i = h.Count To 1 Step -1
            h(i).Delete()
        Next
        Me.Close()
    End Sub
End Class
