''' <summary>
''' Makes every worksheet of the active workbook visible, very hidden ones included, then closes the
''' form.
''' </summary>
Public Class 取消隐藏表
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        On Error Resume Next
        For Each ws In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
            ' -1 is Excel's xlSheetVisible.
            ws.Visible = -1
        Next
        Me.Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub
End Class
