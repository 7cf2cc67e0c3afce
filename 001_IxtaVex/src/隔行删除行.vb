''' <summary>
''' Deletes every 间隔-th row of the selection.
''' </summary>
Public Class 隔行删除行

    Private Sub 确定_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 确定.Click
        On Error Resume Next
        Dim r = 选区()
        If r Is Nothing Then Exit Sub
        Dim n = 数(间隔.Text)
        If n = 0 Then Exit Sub
        ' Bottom up so deletions don't shift rows still to go: 10 rows with n = 3 delete rows 9,
        ' 6, 3.
        For i As Integer = (r.Rows.Count \ n) * n To n Step -n
            r.Rows(i).EntireRow.Delete()
        Next
    End Sub

    Private Sub 退出_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 退出.Click
        Me.Close()
    End Sub
End Class
