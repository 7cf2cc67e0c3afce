''' <summary>
''' Writes each inline picture of the active document into a chosen folder as 图片1.png, 图片2.png and
''' so on.
''' </summary>
Public Class 导出图片
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Dim p = Globals.ThisAddIn.Application.ActiveDocument.InlineShapes
        If p.Count = 0 Then
            MsgBox("文档中没有图片！")
            Exit Sub
        End If
        Dim f = 选择文件夹()
        If f = "" Then Exit Sub
        For i = 1 To p.Count
            ' 选择文件夹 returns the folder with a trailing backslash, so the name is simply appended;
            ' a file of the same name is overwritten.
            IO.File.WriteAllBytes(f & "图片" & i & ".png", p(i).Range.EnhMetaFileBits)
        Next
        Me.Close()
    End Sub
End Class
