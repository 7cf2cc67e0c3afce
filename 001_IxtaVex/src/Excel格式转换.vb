''' <summary>Saves the chosen workbook files, next to them, in the chosen format.</summary>
Public Class Excel格式转换
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim k = ComboBox1.SelectedIndex
        If k < 0 Then MsgBox("请选择格式", MsgBoxStyle.Exclamation, "提示") : Exit Sub
        Dim app = Globals.ThisAddIn.Application, fs = 合并工作簿.选择文件()
        If fs Is Nothing Then Exit Sub
        On Error Resume Next
        ' No prompt stops SaveAs; skipped errors still let the reset below run.
        app.DisplayAlerts = False
        For Each f In fs
            Dim b = app.Workbooks.Open(f)
            ' Keeps everything up to the last dot and appends the combo text, so C:\d\a.xls with
            ' xlsx becomes C:\d\a.xlsx; the Choose codes follow the combo's item order.
            b.SaveAs(Strings.Left(f, InStrRev(f, ".")) & ComboBox1.Text, Choose(k + 1, 51, 56, 52, 6))
            b.Close(False)
        Next
        app.DisplayAlerts = True
        Me.Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub
End Class
