''' <summary>
''' Prints each picked document with Word's manual duplex, where the user turns the paper over, and
''' closes it unsaved.
''' </summary>
Public Class 批量打印双面打印
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        If 每个文档(Sub(d) d.PrintOut(ManualDuplexPrint:=True), False) Then Me.Close()
    End Sub
End Class
