''' <summary>Names the sheets, in order, after the selected cells' values.</summary>
Public Class C单元格内容
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim s = Globals.ThisAddIn.Application.Selection
        If C添加前后缀.改名(Function(n, i) CStr(s.Cells(i).Text), s.Cells.Count) Then Me.Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub
End Class
