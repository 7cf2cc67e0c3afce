''' <summary>Makes the typed number of copies of the active sheet, after it.</summary>
Public Class 克隆工作表
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If Not IsNumeric(TextBox1.Text) OrElse Val(TextBox1.Text) < 1 Then MsgBox("请输入正整数", MsgBoxStyle.Exclamation, "提示") : Exit Sub
        On Error Resume Next
        ' c tracks the newest copy; each copy becomes the active sheet, so the next copy goes
        ' after it and the copies end up in order after the original.
        Dim app = Globals.ThisAddIn.Application, sh = app.ActiveSheet, c = sh
        ' CInt rounds, so 2.6 makes three copies.
        For i = 1 To CInt(TextBox1.Text)
            sh.Copy(After:=c)
            c = app.ActiveSheet
        Next
        Me.Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub
End Class
