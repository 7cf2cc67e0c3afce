''' <summary>
''' Merges the selected range into one cell and keeps the non-empty texts of all its cells, joined
''' by the typed separator.
''' </summary>
Public Class 保留内容合并

    Private Sub 确定_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 确定.Click
        On Error Resume Next
        Dim r = 选区()
        If r Is Nothing Then Exit Sub
        Dim s = ""
        For Each c In r.Cells
            If c.Text <> "" Then s &= If(s = "", "", 分隔符.Text) & c.Text
        Next
        ' Merging keeps only the top-left value, so the joined text is written afterwards; cells
        ' a, empty, b with separator / give a/b.
        r.Merge()
        r.Cells(1, 1).Value = s
    End Sub

    Private Sub 退出_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 退出.Click
        Me.Close()
    End Sub
End Class
