''' <summary>
''' Writes each table of the active document to a numbered file in a chosen folder.
''' </summary>
Public Class T表格图片
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Dim t = Globals.ThisAddIn.Application.ActiveDocument.Tables
        ' Checked before the folder is asked for, so a document without tables never opens the
        ' picker.
        If t.Count = 0 Then
            MsgBox("文档中没有表格！")
            Exit Sub
        End If
        Dim f = 选择文件夹()
        If f = "" Then Exit Sub
        For i = 1 To t.Count
            IO.File.WriteAllBytes(f & "表格" & i & ".png", t(i).Range.EnhMetaFileBits)
        Next
        Me.Close()
    End Sub
End Class
