''' <summary>Replaces a text in the names of the files chosen in a file dialog.</summary>
Public Class W替换
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If W前后缀.非法(TextBox1.Text) OrElse (TextBox2.Text <> "" AndAlso W前后缀.非法(TextBox2.Text)) Then Exit Sub
        If W前后缀.改名(Function(s, x, i) Replace(s, TextBox1.Text, TextBox2.Text) & x) Then Me.Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub
End Class
