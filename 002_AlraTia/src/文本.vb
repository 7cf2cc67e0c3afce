''' <summary>Renames the chosen files in order to the names typed one per line (extension kept).</summary>
Public Class 文本
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' A rename that fails moves on to the next file instead of stopping.
        On Error Resume Next
        ' Carriage returns are dropped and the text is split on line feeds after trimming, so
        ' blank lines at either end vanish.
        Dim mz() As String = Split(Replace(Trim(Text1.Text), vbCr, ""), vbLf)
        If Trim(Text1.Text) = "" Then
            MsgBox("请输入新文件名，每行一个！")
            Exit Sub
        End If
        If 非法文件名(Text1.Text) Then Exit Sub
        Dim fs = 选择文件()
        If fs Is Nothing Then Exit Sub
        Dim i As Long
        cgg = 0
        For Each fln As String In fs
            ' Files beyond the last name keep their names.
            If i > UBound(mz) Then Exit For
            ' A blank line skips its file but still uses up a place: names a, blank, c rename the
            ' first and third files.
            If Trim(mz(i)) <> "" Then 改名(fln, Trim(mz(i)))
            i = i + 1
        Next
        完成()
        Me.Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub
End Class
