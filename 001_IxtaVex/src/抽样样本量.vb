''' <summary>
''' Copies n evenly spaced rows of the selection to a new sheet.
''' </summary>
Public Class 抽样样本量

    Private Sub 确定_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 确定.Click
        On Error Resume Next
        Dim r = 选区()
        If r Is Nothing Then Exit Sub
        Dim n = 样本数(r, 行数.Text), rn As Integer = r.Rows.Count, idx As New List(Of Integer)
        If n = 0 Then Exit Sub
        For k = 0 To n - 1
            ' Spreads n picks over rn rows: rn = 10, n = 3 gives rows 1, 4, 7.
            idx.Add(k * rn \ n + 1)
        Next
        抽样(r, idx)
    End Sub

    Private Sub 退出_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 退出.Click
        Me.Close()
    End Sub
End Class
