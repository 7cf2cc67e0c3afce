''' <summary>
''' Inserts an empty row wherever the first-column text of the selected range changes, so groups are
''' kept apart.
''' </summary>
Public Class 分类插入行

    Private Sub 确定_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 确定.Click
        On Error Resume Next
        Dim r = 选区()
        If r Is Nothing Then Exit Sub
        ' Working upward keeps the row indexes still to be checked valid after each insert;
        ' first-column values x, x, y get an empty row before y.
        For i As Integer = r.Rows.Count To 2 Step -1
            If r.Cells(i, 1).Text <> r.Cells(i - 1, 1).Text Then r.Rows(i).EntireRow.Insert()
        Next
    End Sub

    Private Sub 退出_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 退出.Click
        Me.Close()
    End Sub
End Class
