''' <summary>Names the sheets a typed base name plus a number.</summary>
Public Class C自定义命名
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If TextBox1.Text = "" Then MsgBox("请输入名称", MsgBoxStyle.Exclamation, "提示") : Exit Sub
        If C添加前后缀.改名(Function(n, i) TextBox1.Text & i) Then Me.Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub
End Class
