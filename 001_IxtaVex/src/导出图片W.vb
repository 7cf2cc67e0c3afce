''' <summary>Saves the active sheet's pictures into the workbook's folder without asking.</summary>
Public Class 导出图片W
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim d = Globals.ThisAddIn.Application.ActiveWorkbook.Path
        If d = "" Then MsgBox("请先保存工作簿", MsgBoxStyle.Exclamation, "提示") : Exit Sub
        If 导出图片.导出(d) Then Me.Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub
End Class
