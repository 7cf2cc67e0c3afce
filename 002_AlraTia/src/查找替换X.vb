''' <summary>
''' Replaces pattern matches with the second text in each picked document and saves it, after .NET
''' has accepted the pattern.
''' </summary>
Public Class 查找替换X
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Try
            ' The pattern is compiled only to reject bad .NET syntax; Word then searches with
            ' MatchWildcards (the fourth argument) and its own wildcard rules.
            Dim r As New System.Text.RegularExpressions.Regex(Text1.Text)
        Catch ex As ArgumentException
            MsgBox("正则表达式有误！")
            Exit Sub
        End Try
        ' An empty pattern compiles without error, so it is caught here instead.
        If Text1.Text = "" Then
            MsgBox("请输入正则表达式！")
        ElseIf 每个文档(Sub(d) d.Content.Find.Execute(Text1.Text, , , True, , , , , , Text2.Text, 2), True) Then
            Me.Close()
        End If
    End Sub
End Class
