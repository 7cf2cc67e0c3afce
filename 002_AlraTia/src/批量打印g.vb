Public Class 批量打印g
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' Grey: coloured text prints black (wdColorBlack); the document is closed unchanged.
        If 每个文档(Sub(d)
                    d.Content.Font.Color = 0
                    d.PrintOut()
                End Sub, False) Then Me.Close()
    End Sub
End Class
