''' <summary>
''' Sets the active window's zoom to the typed percentage, which must lie within 10 to 400, then
''' closes.
''' </summary>
Public Class T比例缩放
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        On Error Resume Next
        If Not IsNumeric(Text1.Text) OrElse Text1.Text < 10 OrElse Text1.Text > 400 Then MsgBox("请输入10到400之间的数字！") : Exit Sub
        ' CInt rounds a fraction, so 99.5 becomes 100.
        Globals.ThisAddIn.Application.ActiveWindow.Zoom = CInt(Text1.Text)
        Me.Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub
End Class
