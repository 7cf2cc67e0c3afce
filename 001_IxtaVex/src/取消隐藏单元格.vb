''' <summary>
''' Shows every hidden row and column of the active sheet, then closes the form.
''' </summary>
Public Class 取消隐藏单元格
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        On Error Resume Next
        Globals.ThisAddIn.Application.ActiveSheet.Cells.EntireRow.Hidden = False
        ' Rows and columns are unhidden separately, since each setting covers only one direction.
        Globals.ThisAddIn.Application.ActiveSheet.Cells.EntireColumn.Hidden = False
        Me.Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub
End Class
