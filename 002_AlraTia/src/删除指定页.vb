Public Class 删除指定页
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' Pages end at page breaks (form feeds).
        Dim d = Globals.ThisAddIn.Application.ActiveDocument, p = Split(d.Content.Text, vbFormFeed), n = Val(Text1.Text), s = 0
        If Not IsNumeric(Text1.Text) OrElse n < 1 OrElse n > p.Length Then
            MsgBox("请输入1到" & p.Length & "之间的页码！")
            Exit Sub
        End If
        For i = 0 To n - 2
            s += Len(p(i)) + 1
        Next
        ' The page goes with the break after it; the last page with the break before it.
        Dim z = s + Len(p(n - 1)) + 1
        If n = p.Length Then
            s = Math.Max(0, s - 1)
            z -= 1
        End If
        d.Range(s, z).Text = ""
        Me.Close()
    End Sub
End Class
