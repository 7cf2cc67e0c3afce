''' <summary>
''' A window whose only button closes it.
''' </summary>
Public Class 关于软件
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()
    End Sub
End Class
