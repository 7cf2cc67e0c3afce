''' <summary>
''' Inserts a table at the selection, with Text1 giving the rows and Text2 the columns.
''' </summary>
Public Class 插入表格
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' Both boxes must pass IsNumeric, otherwise 是数字 shows a message and nothing is inserted.
        If Not 是数字(Text1.Text, Text2.Text) Then Exit Sub
        Globals.ThisAddIn.Application.ActiveDocument.Tables.Add(Globals.ThisAddIn.Application.Selection.Range, Text1.Text, Text2.Text)
        Me.Close()
    End Sub
End Class
