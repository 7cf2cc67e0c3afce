''' <summary>
''' Prints only the typed pages of each picked document and closes each one without saving.
''' </summary>
Public Class 批量打印指定页
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' Accepts lists such as 1-3,5 written without spaces; 1, 3 or 3- is refused with the
        ' message.
        If Not System.Text.RegularExpressions.Regex.IsMatch(Text1.Text, "^\d+(-\d+)?(,\d+(-\d+)?)*$") Then
            MsgBox("请输入页码，如 1-3,5！")
        ElseIf 每个文档(Sub(d) d.PrintOut(Range:=4, Pages:=Text1.Text), False) Then
            ' Range 4 = wdPrintRangeOfPages
            Me.Close()
        End If
    End Sub
End Class
