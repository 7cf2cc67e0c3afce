''' <summary>
''' Saves the active document, then copies its file into its own folder as many times as typed,
''' numbering the copies from 1.
''' </summary>
Public Class 克隆文档
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Dim d = Globals.ThisAddIn.Application.ActiveDocument
        If Not 是数字(Text1.Text) Then Exit Sub
        If d.Path = "" Then
            MsgBox("请先保存文档！")
            Exit Sub
        End If
        ' The copies are saved beside it: name_1.ext, name_2.ext, ...
        d.Save()
        ' Val sets the count: 2.5 makes _1 and _2, and 0 makes no copy at all.
        For i = 1 To Val(Text1.Text)
            FileCopy(d.FullName, d.Path & "\" & IO.Path.GetFileNameWithoutExtension(d.Name) & "_" & i & IO.Path.GetExtension(d.Name))
        Next
        Me.Close()
    End Sub
End Class
