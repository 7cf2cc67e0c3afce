''' <summary>
''' Deletes each selected row whose text from 行文 equals that of an earlier row, keeping the first
''' such row.
''' </summary>
Public Class 删除重复行

    Private Sub 确定_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 确定.Click
        On Error Resume Next
        Dim r = 选区()
        If r Is Nothing Then Exit Sub
        Dim seen As New HashSet(Of String), dup As New List(Of Integer)
        For i As Integer = 1 To r.Rows.Count
            ' HashSet.Add returns False for a key already seen, so four rows with keys a, b, a, a
            ' give dup = 3, 4.
            If Not seen.Add(行文(r.Rows(i))) Then dup.Add(i)
        Next
        ' Deleting from the last index down keeps the earlier indexes in dup pointing at the right
        ' rows.
        For k = dup.Count - 1 To 0 Step -1
            r.Rows(dup(k)).EntireRow.Delete()
        Next
    End Sub

    Private Sub 退出_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 退出.Click
        Me.Close()
    End Sub
End Class
