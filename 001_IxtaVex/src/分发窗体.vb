''' <summary>
''' Opens the recipient form, reusing an already open 中收人 instead of making a second one, and opens
''' a new 中附件 form on each click.
''' </summary>
Public Class 分发窗体
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim f As 中收人 = Application.OpenForms("中收人")
        If f Is Nothing Then f = New 中收人
        f.Show()
    End Sub

    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        Dim f As New 中附件
        f.Show()
    End Sub
End Class
