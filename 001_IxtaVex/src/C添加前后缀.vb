''' <summary>Adds a prefix and a suffix to every sheet name.</summary>
Public Class C添加前后缀
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If TextBox1.Text & TextBox2.Text = "" Then MsgBox("请输入前缀或后缀", MsgBoxStyle.Exclamation, "提示") : Exit Sub
        If 改名(Function(n, i) TextBox1.Text & n & TextBox2.Text) Then Me.Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Renames sheets 1 to n (all when 0) of the active workbook to f(name, position), through
    ''' temporary names so that swapped names do not clash. When Excel refuses a name, the old names
    ''' come back and a message says why.
    ''' </summary>
    Friend Shared Function 改名(f As Func(Of String, Integer, String), Optional n As Integer = 0) As Boolean
        Dim ws = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets, old As New List(Of String)
        If n = 0 OrElse n > ws.Count Then n = ws.Count
        For i = 1 To n
            old.Add(ws(i).Name)
            ws(i).Name = "~" & i & "~"
        Next
        Try
            For i = 1 To n
                ws(i).Name = f(old(i - 1), i)
            Next
            Return True
        Catch ex As Exception
            For i = 1 To n
                ws(i).Name = "~" & i & "~"
            Next
            For i = 1 To n
                ws(i).Name = old(i - 1)
            Next
            MsgBox("工作表名称不能为空、重复、多于31个字符或含有 : \ / ? * [ ]", MsgBoxStyle.Exclamation, "提示")
        End Try
        Return False
    End Function
End Class
