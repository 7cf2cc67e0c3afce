''' <summary>
''' Replaces Text1's text with Text2's in each selected non-formula cell; the match is tested on the
''' displayed Text but replaced in Value, and empty Text1 is refused.
''' </summary>
Public Class N查找替换
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        On Error Resume Next
        If Text1.Text = "" Then MsgBox("请输入查找内容！") : Exit Sub
        For Each c In Globals.ThisAddIn.Application.Selection
            If InStr(c.Text, Text1.Text) > 0 And Not c.HasFormula Then c.Value = Replace(c.Value, Text1.Text, Text2.Text)
        Next
        Me.Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub
End Class
