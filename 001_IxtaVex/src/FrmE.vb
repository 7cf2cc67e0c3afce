''' <summary>Asks how to print: 单面 sets 手工打开.xx = "AA", 双面 clears it.</summary>
Public Class FrmE
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click, Button2.Click
        手工打开.xx = If(sender Is Button1, "AA", "")
        Me.Close()
    End Sub
End Class
