''' <summary>
''' Fills the first section's primary footer with a chosen page-number format, where the format's 1
''' marks the place for the number.
''' </summary>
Public Class 插入页码
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' A format without a 1 is refused; every 1 is replaced, so 1/1 becomes {PAGE}/{PAGE}.
        If InStr(ComboBox1.Text, "1") = 0 Then
            MsgBox("请选择页码格式！")
            Exit Sub
        End If
        ' The 1 of the format becomes the page number field.
        Globals.ThisAddIn.Application.ActiveDocument.Sections(1).Footers(1).Range.Text = Replace(ComboBox1.Text, "1", "{PAGE}")
        Me.Close()
    End Sub
End Class
