''' <summary>
''' Copies every 间隔-th row of the selection to a new sheet.
''' </summary>
Public Class 抽样等距

    Private Sub 确定_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 确定.Click
        On Error Resume Next
        Dim r = 选区()
        If r Is Nothing Then Exit Sub
        Dim n = 样本数(r, 间隔.Text), idx As New List(Of Integer)
        If n = 0 Then Exit Sub
        ' Rows n, 2n and so on: rn = 10, n = 3 gives 3, 6, 9.
        For i As Integer = n To r.Rows.Count Step n
            idx.Add(i)
        Next
        抽样(r, idx)
    End Sub

    Private Sub 退出_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 退出.Click
        Me.Close()
    End Sub
End Class
