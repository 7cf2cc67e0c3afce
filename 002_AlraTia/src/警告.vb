''' <summary>Shows the warning in tsyy.</summary>
Public Class 警告
    Private Sub 警告_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Reads tsyy when the window loads, so it must hold the text before the window is shown.
        Label1.Text = tsyy
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()
    End Sub
End Class
