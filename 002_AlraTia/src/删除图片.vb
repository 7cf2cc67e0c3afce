''' <summary>
''' Deletes all inline pictures of the active document, or reports that it has none and stays open.
''' </summary>
Public Class 删除图片
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Dim p = Globals.ThisAddIn.Application.ActiveDocument.InlineShapes
        If p.Count = 0 Then
            MsgBox("文档中没有图片！")
            Exit Sub
        End If
        ' Runs from the last index down, because each Delete renumbers the pictures after it.
        For i = p.Count To 1 Step -1
            p(i).Delete()
        Next
        Me.Close()
    End Sub
End Class
