''' <summary>
''' Fills each empty cell of the selection below its first row with the value of the cell above.
''' </summary>
Public Class 填充空白行

    Private Sub 确定_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 确定.Click
        On Error Resume Next
        Dim r = 选区()
        If r Is Nothing Then Exit Sub
        ' Cells are visited from top to bottom, so a run of blanks takes one value: x, blank,
        ' blank become x, x, x.
        For Each c In r.Cells
            If c.Row > r.Row AndAlso c.Text = "" Then c.Value = c.Offset(-1, 0).Value
        Next
    End Sub

    Private Sub 退出_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 退出.Click
        Me.Close()
    End Sub
End Class
