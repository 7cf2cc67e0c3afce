''' <summary>Renames the files chosen in a file dialog with a prefix and a suffix.</summary>
Public Class W前后缀
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If 非法(TextBox1.Text & TextBox2.Text) Then Exit Sub
        If 改名(Function(s, x, i) TextBox1.Text & s & TextBox2.Text & x) Then Me.Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    ''' <summary>True, after a message, when the text is empty or holds a character file names cannot.</summary>
    Friend Shared Function 非法(t As String) As Boolean
        非法 = t = "" OrElse t Like "*[\/:*?""<>|]*"
        If 非法 Then MsgBox("请输入文字，文件名不能含有 \ / : * ? "" < > |", MsgBoxStyle.Exclamation, "提示")
    End Function

    ''' <summary>Renames each chosen file, in its folder, to f(name without extension, extension, position); False when none was chosen.</summary>
    Friend Shared Function 改名(f As Func(Of String, String, Integer, String)) As Boolean
        Dim fs = 合并工作簿.选择文件("任意文件,*.*"), i = 0
        If fs Is Nothing Then Return False
        On Error Resume Next
        For Each p In fs
            i += 1
            Dim k = InStrRev(p, "\"), n = Mid(p, k + 1), j = InStrRev(n, ".")
            If j = 0 Then j = Len(n) + 1
            Rename(p, Strings.Left(p, k) & f(Strings.Left(n, j - 1), Mid(n, j), i))
        Next
        Return True
    End Function
End Class
