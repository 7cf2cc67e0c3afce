''' <summary>
''' Lists the full paths of the picked documents whose text contains the typed string, closing each
''' unsaved; the window stays open to show the list.
''' </summary>
Public Class 查找
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        If Text1.Text = "" Then
            MsgBox("请输入查找内容！")
            Exit Sub
        End If
        ' Emptied first so that hits from an earlier search do not mix in.
        ListBox1.Items.Clear()
        每个文档(Sub(d) If d.Content.Find.Execute(Text1.Text) Then ListBox1.Items.Add(d.FullName), False)
    End Sub
End Class
