Public Class 清除横线
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' The line under the header is its bottom border (-3 = wdBorderBottom, 0 = wdLineStyleNone).
        If 每个文档(Sub(d) d.Sections(1).Headers(1).Range.ParagraphFormat.Borders(-3).LineStyle = 0, True) Then Me.Close()
    End Sub
End Class
