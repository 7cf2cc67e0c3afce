''' <summary>Names the chosen files, in order, after the selected cells' values; an empty cell keeps the name.</summary>
Public Class W单元格
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim c = Globals.ThisAddIn.Application.Selection
        If W前后缀.改名(Function(s, x, i) If(c.Cells(i).Text = "", s, c.Cells(i).Text) & x) Then Me.Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub
End Class
