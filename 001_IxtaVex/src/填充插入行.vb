Public Class 填充插入行

    Private Sub 确定_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 确定.Click
        On Error Resume Next
        Dim r = 选区()
        If r Is Nothing Then Exit Sub
        Dim n = 数(间隔.Text)
        If n = 0 Then Exit Sub
        ' The first row is the title; a copy goes before data rows n+1, 2n+1, ...
        Dim t = r.Rows(1).Value
        For i As Integer = 2 + ((r.Rows.Count - 2) \ n) * n To 2 + n Step -n
            r.Rows(i).EntireRow.Insert()
            r.Rows(i).Value = t
        Next
    End Sub

    Private Sub 退出_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 退出.Click
        Me.Close()
    End Sub
End Class
