''' <summary>
''' Removes the data validation rules of the selected cells, then closes.
''' </summary>
Public Class 清楚数据有效性
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        On Error Resume Next
        Globals.ThisAddIn.Application.Selection.Validation.Delete()
        Me.Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub
End Class
