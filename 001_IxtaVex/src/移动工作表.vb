''' <summary>Lists the sheets; 上移 and 下移 move the chosen one.</summary>
Public Class 移动工作表
    Private Sub 移动工作表_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        列出(0)
    End Sub

    ''' <summary>
    ''' Refills the list from the workbook and selects index k, so the moved sheet stays selected.
    ''' </summary>
    Private Sub 列出(k As Integer)
        ListBox1.Items.Clear()
        For Each sh In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
            ListBox1.Items.Add(sh.Name)
        Next
        ListBox1.SelectedIndex = k
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click, Button3.Click
        ' i is the 1-based sheet index; with nothing chosen SelectedIndex is -1, so i = 0.
        Dim ws = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets, i = ListBox1.SelectedIndex + 1
        If i < 1 Then MsgBox("请选择工作表", MsgBoxStyle.Exclamation, "提示") : Exit Sub
        ' Button1 moves up, Button3 down; the first and last sheet go no further, and i follows
        ' the moved sheet.
        If sender Is Button1 AndAlso i > 1 Then ws(i).Move(Before:=ws(i - 1)) : i -= 1
        If sender Is Button3 AndAlso i < ws.Count Then ws(i).Move(After:=ws(i + 1)) : i += 1
        列出(i - 1)
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub
End Class
