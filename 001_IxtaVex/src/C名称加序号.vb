''' <summary>Puts sequence numbers from the typed one before the sheet names.</summary>
Public Class C名称加序号
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If Not IsNumeric(TextBox1.Text) Then MsgBox("请输入数字", MsgBoxStyle.Exclamation, "提示") : Exit Sub
        If C添加前后缀.改名(Function(n, i) (Val(TextBox1.Text) + i - 1) & "-" & n) Then Me.Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub
End Class
