''' <summary>
''' Gives every inline picture of the active document the typed width and keeps each picture's
''' proportions.
''' </summary>
Public Class 图片调整
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Dim p = Globals.ThisAddIn.Application.ActiveDocument.InlineShapes
        If Not 是数字(Text1.Text) Then Exit Sub
        If p.Count = 0 Then
            MsgBox("文档中没有图片！")
            Exit Sub
        End If
        For Each s In p
            ' Height is scaled first, while Width still holds the old value: a 100×50 picture set
            ' to 200 becomes 200×100.
            s.Height = s.Height * Val(Text1.Text) / s.Width
            s.Width = Val(Text1.Text)
        Next
        Me.Close()
    End Sub
End Class
