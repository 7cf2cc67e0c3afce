''' <summary>
''' Saves documents in the format chosen in the list, with a matching extension.
''' </summary>
Public Class word格式转换
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' Word's FileFormat for each: 16 = wdFormatDocumentDefault, 0 = wdFormatDocument, 2 = wdFormatText.
        Dim k = Array.IndexOf({"docx", "doc", "txt"}, ComboBox1.Text)
        If k < 0 Then
            MsgBox("请选择格式！")
        ElseIf 每个文档(Sub(d) d.SaveAs(IO.Path.ChangeExtension(d.FullName, ComboBox1.Text), Choose(k + 1, 16, 0, 2)), False) Then
            Me.Close()
        End If
    End Sub
End Class
