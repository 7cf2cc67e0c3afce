''' <summary>Puts sequence numbers (start typed) and a joining text before the chosen files' names.</summary>
Public Class 序号
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' With this, a rename that fails moves on to the next file instead of stopping the loop.
        On Error Resume Next
        If Not IsNumeric(Text1.Text) Then
            mgbx = "sz"
            Dim c As New FrmC
            c.ShowDialog()
            Exit Sub
        End If
        If 非法文件名(Text2.Text) Then Exit Sub
        Dim fs = 选择文件()
        If fs Is Nothing Then Exit Sub
        ' Text1 has passed IsNumeric, so CLng succeeds, rounding a fraction to even: 2.5 starts at
        ' 2.
        Dim n As Long = CLng(Text1.Text)
        cgg = 0
        For Each fln As String In fs
            改名(fln, n & Text2.Text & 主名(fln))
            ' With start 7 and joining text 、, files a and b become 7、a and 8、b.
            n = n + 1
        Next
        完成()
        Me.Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub
End Class
