''' <summary>
''' Puts a pinyin guide over each character of the Word selection for which zdyhs.syriniaPY returns
''' a non-empty string.
''' </summary>
Public Class 拼音标注
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Dim s = Globals.ThisAddIn.Application.Selection, z As New zdyhs, n = 0
        For i = s.Start To s.End - 1
            Dim r = s.Document.Range(i, i + 1), py = z.syriniaPY(r.Text)
            If py <> "" Then
                ' The guide is raised 0 points and set in 宋体 at size 5.
                r.PhoneticGuide(py, 0, 0, 5, "宋体")
                n += 1
            End If
        Next
        ' n counts the marked characters, so a selection with none gets the message and the window
        ' stays open.
        If n = 0 Then MsgBox("请先选中汉字！") Else Me.Close()
    End Sub
End Class
