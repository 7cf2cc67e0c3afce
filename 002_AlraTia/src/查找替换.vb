''' <summary>
''' Replaces the typed text with the second text throughout each picked document and saves it; 2 in
''' Execute means replace all.
''' </summary>
Public Class 查找替换
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        If Text1.Text = "" Then
            MsgBox("请输入查找内容！")
        ElseIf 每个文档(Sub(d) d.Content.Find.Execute(Text1.Text, , , , , , , , , Text2.Text, 2), True) Then
            Me.Close()
        End If
    End Sub
End Class
