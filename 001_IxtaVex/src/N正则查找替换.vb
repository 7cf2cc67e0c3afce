''' <summary>
''' Replaces every match of the Text1 pattern with Text2 in each selected non-formula cell.
''' </summary>
Public Class N正则查找替换
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        On Error Resume Next
        ' An invalid pattern's error is skipped, so re stays Nothing and the message below shows.
        Dim re = New System.Text.RegularExpressions.Regex(Text1.Text)
        If Text1.Text = "" Or re Is Nothing Then MsgBox("请输入正确的正则表达式！") : Exit Sub
        For Each c In Globals.ThisAddIn.Application.Selection
            If Not c.HasFormula And re.IsMatch(c.Text) Then c.Value = re.Replace(c.Value, Text2.Text)
        Next
        Me.Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub
End Class
