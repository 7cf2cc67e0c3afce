''' <summary>Lists file, sheet and cell of every cell of the chosen workbook files that holds the typed text.</summary>
Public Class N多文件内查找
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If TextBox1.Text = "" Then MsgBox("请输入查找内容", MsgBoxStyle.Exclamation, "提示") : Exit Sub
        Dim fs = 合并工作簿.选择文件()
        If fs Is Nothing Then Exit Sub
        On Error Resume Next
        ListBox1.Items.Clear()
        For Each f In fs
            Dim b = Globals.ThisAddIn.Application.Workbooks.Open(f)
            For Each sh In b.Worksheets
                For Each c In sh.UsedRange
                    ' Formula is searched, so a formula's text can match but its shown result
                    ' cannot; each hit reads like C:\d\a.xlsx  Sheet1!B3, with an address without
                    ' dollar signs.
                    If InStr(c.Formula, TextBox1.Text) > 0 Then ListBox1.Items.Add(f & "  " & sh.Name & "!" & c.Address(False, False))
                Next
            Next
            ' Closed without saving; the search changes nothing.
            b.Close(False)
        Next
        ' An empty result is shown as one 未找到 line.
        If ListBox1.Items.Count = 0 Then ListBox1.Items.Add("未找到")
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub
End Class
