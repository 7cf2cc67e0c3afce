''' <summary>
''' Unmerges each merged area in the selection and writes the area's top-left value into every one
''' of its cells.
''' </summary>
Public Class 拆分单元格

    Private Sub 确定_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 确定.Click
        On Error Resume Next
        Dim r = 选区()
        If r Is Nothing Then Exit Sub
        For Each c In r.Cells
            If c.MergeCells Then
                Dim a = c.MergeArea, v = a.Cells(1, 1).Value
                a.UnMerge()
                a.Value = v
            End If
        Next
    End Sub

    Private Sub 退出_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 退出.Click
        Me.Close()
    End Sub
End Class
