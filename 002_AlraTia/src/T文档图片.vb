''' <summary>
''' Writes each page of the active document's pane to a numbered file in a chosen folder.
''' </summary>
Public Class T文档图片
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Dim p = Globals.ThisAddIn.Application.ActiveDocument.ActiveWindow.ActivePane.Pages, f = 选择文件夹()
        If f = "" Then Exit Sub
        For i = 1 To p.Count
            ' Pages is 1-based, so names run from 第1页.png.
            IO.File.WriteAllBytes(f & "第" & i & "页.png", p(i).EnhMetaFileBits)
        Next
        Me.Close()
    End Sub
End Class
