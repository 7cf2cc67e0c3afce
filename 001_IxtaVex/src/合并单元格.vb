''' <summary>
''' Merges each run of equal, non-empty first-column texts in the selection into one cell.
''' </summary>
Public Class 合并单元格

    Private Sub 确定_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 确定.Click
        On Error Resume Next
        Dim r = 选区()
        If r Is Nothing Then Exit Sub
        Dim rn As Integer = r.Rows.Count, s = 1
        ' i runs one past the last row so the final run is closed too, and s marks where each run
        ' starts; A, A, B merges rows 1 to 2 and leaves row 3 alone.
        For i = 2 To rn + 1
            If i > rn OrElse r.Cells(i, 1).Text <> r.Cells(s, 1).Text Then
                If i - 1 > s AndAlso r.Cells(s, 1).Text <> "" Then r.Cells(s, 1).Resize(i - s).Merge()
                s = i
            End If
        Next
    End Sub

    Private Sub 退出_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 退出.Click
        Me.Close()
    End Sub
End Class
