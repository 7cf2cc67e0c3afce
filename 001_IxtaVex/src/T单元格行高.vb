''' <summary>
''' Sets the height of the selected rows to the typed number and closes the form.
''' </summary>
Public Class T单元格行高
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        On Error Resume Next
        ' IsNumeric is checked first, so OrElse never compares non-numeric text with a number; 0
        ' and 409 themselves pass.
        If Not IsNumeric(Text1.Text) OrElse Text1.Text < 0 OrElse Text1.Text > 409 Then MsgBox("请输入0到409之间的数字！") : Exit Sub
        Globals.ThisAddIn.Application.Selection.RowHeight = CDbl(Text1.Text)
        Me.Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub
End Class
