''' <summary>
''' Copies n distinct rows of the selection, picked at random, to a new sheet.
''' </summary>
Public Class 抽样随机

    Private Sub 确定_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 确定.Click
        On Error Resume Next
        Dim r = 选区()
        If r Is Nothing Then Exit Sub
        Dim n = 样本数(r, 行数.Text), rn As Integer = r.Rows.Count, idx As New List(Of Integer)
        If n = 0 Then Exit Sub
        Randomize()
        Do While idx.Count < n
            ' Gives a row from 1 to rn; repeats are dropped, and 样本数 keeps n ≤ rn, so the loop can
            ' finish.
            Dim k = CInt(Int(Rnd() * rn)) + 1
            If Not idx.Contains(k) Then idx.Add(k)
        Loop
        ' Sorted so the sample keeps the rows' original order.
        idx.Sort()
        抽样(r, idx)
    End Sub

    Private Sub 退出_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 退出.Click
        Me.Close()
    End Sub
End Class
