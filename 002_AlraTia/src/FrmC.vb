''' <summary>Message chosen by mgbx: "sz" a number is needed, "wc" fields updated, else select a number first.</summary>
Public Class FrmC
    Private Sub FrmC_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Label1.Text = If(mgbx = "sz", "请输入数字！", If(mgbx = "wc", "更新完成！", "请先选中数字！"))
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()
    End Sub
End Class
