''' <summary>Gives the chosen files a new extension.</summary>
Public Class W修改扩展名
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If W前后缀.非法(TextBox1.Text) Then Exit Sub
        ' The name without its extension is kept and the typed text follows a new dot, so
        ' report.txt with xlsx becomes report.xlsx.
        If W前后缀.改名(Function(s, x, i) s & "." & TextBox1.Text) Then Me.Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub
End Class
