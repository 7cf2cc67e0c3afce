''' <summary>
''' Same as C合并求和 but passes True to 合并统计; 退出 only closes the form, and 确定 leaves it open.
''' </summary>
Public Class C合并计数

    Private Sub 确定_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 确定.Click
        On Error Resume Next
        Dim r = 选区()
        If r Is Nothing Then Exit Sub
        合并统计(r, True)
    End Sub

    Private Sub 退出_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 退出.Click
        Me.Close()
    End Sub
End Class
