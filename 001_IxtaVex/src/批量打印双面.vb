''' <summary>
''' Prints the chosen workbook files on both sides by hand: the first click prints the odd pages,
''' the second, after the paper is turned over, the even pages of the same files.
''' </summary>
Public Class 批量打印双面
    Private fs As Object

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If fs Is Nothing Then fs = 合并工作簿.选择文件()
        If fs Is Nothing Then Exit Sub
        On Error Resume Next
        For Each f In fs
            Dim b = Globals.ThisAddIn.Application.Workbooks.Open(f)
            For p = If(Button1.Text = "打印正面", 1, 2) To b.Worksheets.Count Step 2
                b.PrintOut(p, p)
            Next
            b.Close(False)
        Next
        If Button1.Text = "打印正面" Then Button1.Text = "打印反面" : Label1.Text = "请将纸张翻面后打印反面（偶数页）" Else Me.Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub
End Class
