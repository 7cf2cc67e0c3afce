''' <summary>
''' Writes the typed text into the primary header (index 1) of the first section of each picked
''' document, then saves it.
''' </summary>
Public Class 批量页眉
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        If Text1.Text = "" Then
            MsgBox("请输入页眉文字！")
        ElseIf 每个文档(Sub(d) d.Sections(1).Headers(1).Range.Text = Text1.Text, True) Then
            Me.Close()
        End If
    End Sub
End Class
