''' <summary>
''' Protects the active sheet with the typed password; a failing call is reported as the sheet being
''' already protected, and the form stays open.
''' </summary>
Public Class 保护工作表
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        On Error Resume Next
        If Text1.Text = "" Then MsgBox("请输入密码！") : Exit Sub
        Globals.ThisAddIn.Application.ActiveSheet.Protect(Text1.Text)
        If Err.Number <> 0 Then MsgBox("工作表已受保护！") Else Me.Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub
End Class
