Public Class FrmE
    ' MyRibbon.双面打印 reads mgtc after this closes: "Y" opens 批量打印, else 批量打印双面打印.
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        mgtc = "Y"
        Me.Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        mgtc = "N"
        Me.Close()
    End Sub
End Class
