''' <summary>Puts sequence numbers from the typed one before the names of the chosen files.</summary>
Public Class W序号
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If Not IsNumeric(TextBox1.Text) Then MsgBox("请输入数字", MsgBoxStyle.Exclamation, "提示") : Exit Sub
        If W前后缀.改名(Function(s, x, i) (Val(TextBox1.Text) + i - 1) & "-" & s & x) Then Me.Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub
End Class
