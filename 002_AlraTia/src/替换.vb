''' <summary>Renames the chosen files, replacing a typed text in their names (extension kept).</summary>
Public Class 替换
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' A rename that fails moves on to the next file.
        On Error Resume Next
        If Text1.Text = "" Then
            MsgBox("请输入要替换的字符！")
            Exit Sub
        End If
        ' Only the replacement is checked for illegal name characters; an empty one deletes the
        ' searched text.
        If 非法文件名(Text2.Text) Then Exit Sub
        Dim fs = 选择文件()
        If fs Is Nothing Then Exit Sub
        cgg = 0
        For Each fln As String In fs
            ' Names without the text are skipped, and every occurrence is replaced: a_b_c with _
            ' to - becomes a-b-c.
            If InStr(主名(fln), Text1.Text) > 0 Then 改名(fln, Replace(主名(fln), Text1.Text, Text2.Text))
        Next
        完成()
        Me.Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub
End Class
