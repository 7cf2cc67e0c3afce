''' <summary>Replaces a text in every sheet name; an empty replacement deletes it.</summary>
Public Class C替换删除字符
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If TextBox1.Text = "" Then MsgBox("请输入要查找的字符", MsgBoxStyle.Exclamation, "提示") : Exit Sub
        If C添加前后缀.改名(Function(n, i) Replace(n, TextBox1.Text, TextBox2.Text)) Then Me.Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub
End Class
