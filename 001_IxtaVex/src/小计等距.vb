''' <summary>
''' Adds a 小计 row, with each block's numeric sums, after every 间隔 rows of the selection.
''' </summary>
Public Class 小计等距

    Private Sub 确定_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 确定.Click
        On Error Resume Next
        Dim r = 选区()
        If r Is Nothing Then Exit Sub
        Dim n = 数(间隔.Text), rn As Integer = r.Rows.Count
        If n = 0 Then Exit Sub
        ' Blocks run bottom up so inserted rows don't shift blocks still to be summed: rn = 10, n
        ' = 4 gives s = 9, 5, 1 and z = 10, 8, 4.
        For s As Integer = ((rn - 1) \ n) * n + 1 To 1 Step -n
            Dim z = Math.Min(s + n - 1, rn)
            小计行(r, s, z, z + 1, "小计")
        Next
    End Sub

    Private Sub 退出_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 退出.Click
        Me.Close()
    End Sub
End Class
