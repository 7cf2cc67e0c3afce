''' <summary>
''' Colours red the font of each selected cell whose shown text contains the typed keyword; the
''' whole cell is coloured, not only the keyword.
''' </summary>
Public Class Z高亮显示关键字
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        On Error Resume Next
        If Text1.Text = "" Then MsgBox("请输入关键字！") : Exit Sub
        For Each c In Globals.ThisAddIn.Application.Selection
            If InStr(c.Text, Text1.Text) > 0 Then c.Font.Color = RGB(255, 0, 0)
        Next
        Me.Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub
End Class
