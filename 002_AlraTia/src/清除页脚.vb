''' <summary>
''' Empties the primary footer of the first section in each picked document and saves it.
''' </summary>
Public Class 清除页脚
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        If 每个文档(Sub(d) d.Sections(1).Footers(1).Range.Text = "", True) Then Me.Close()
    End Sub
End Class
