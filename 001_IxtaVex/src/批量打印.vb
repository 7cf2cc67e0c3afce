''' <summary>Prints each chosen workbook file once.</summary>
Public Class 批量打印
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' 选择文件 gives Nothing when no file is chosen; otherwise each file is opened, printed whole
        ' and closed unsaved.
        Dim fs = 合并工作簿.选择文件()
        If fs Is Nothing Then Exit Sub
        On Error Resume Next
        For Each f In fs
            Dim b = Globals.ThisAddIn.Application.Workbooks.Open(f)
            b.PrintOut()
            b.Close(False)
        Next
        Me.Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub
End Class
