''' <summary>
''' Merges each non-empty first-column cell of the selection with the blank cells directly below it.
''' </summary>
Public Class 向下合并空白行

    Private Sub 确定_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 确定.Click
        On Error Resume Next
        Dim r = 选区()
        If r Is Nothing Then Exit Sub
        Dim rn As Integer = r.Rows.Count
        For i = 1 To rn
            If r.Cells(i, 1).Text <> "" Then
                Dim j = i
                ' j extends over the following blanks, stopping at the last row; with x, blank,
                ' blank, y, rows 1 to 3 merge and y stays alone.
                Do While j < rn AndAlso r.Cells(j + 1, 1).Text = ""
                    j += 1
                Loop
                If j > i Then r.Cells(i, 1).Resize(j - i + 1).Merge()
            End If
        Next
    End Sub

    Private Sub 退出_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 退出.Click
        Me.Close()
    End Sub
End Class
