''' <summary>Replaces the typed text in every cell of the chosen workbook files and saves them; the caption tells how many.</summary>
Public Class N多文件替换
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If TextBox1.Text = "" Then MsgBox("请输入查找内容", MsgBoxStyle.Exclamation, "提示") : Exit Sub
        Dim fs = 合并工作簿.选择文件(), n = 0
        If fs Is Nothing Then Exit Sub
        On Error Resume Next
        For Each f In fs
            Dim b = Globals.ThisAddIn.Application.Workbooks.Open(f)
            For Each sh In b.Worksheets
                For Each c In sh.UsedRange
                    If InStr(c.Formula, TextBox1.Text) > 0 Then c.Formula = Replace(c.Formula, TextBox1.Text, TextBox2.Text) : n += 1
                Next
            Next
            b.Save()
            b.Close(False)
        Next
        Me.Text = "已替换 " & n & " 处"
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub
End Class
