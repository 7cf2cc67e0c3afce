''' <summary>
''' Adds a 小计 row of column sums after each run of equal first-column texts in the selection,
''' through 分组小计.
''' </summary>
Public Class 小计分类

    Private Sub 确定_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 确定.Click
        On Error Resume Next
        Dim r = 选区()
        If r Is Nothing Then Exit Sub
        分组小计(r, False)
    End Sub

    Private Sub 退出_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 退出.Click
        Me.Close()
    End Sub
End Class
