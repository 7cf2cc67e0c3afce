''' <summary>
''' Protects only the selected cells: every cell of the active sheet is unlocked, the selection is
''' locked, then the sheet is protected with the typed password.
''' </summary>
Public Class 保护单元格区域
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        On Error Resume Next
        If Text1.Text = "" Then MsgBox("请输入密码！") : Exit Sub
        Dim app = Globals.ThisAddIn.Application
        If app.ActiveSheet.ProtectContents Then MsgBox("工作表已受保护，请先解除保护！") : Exit Sub
        ' Unlocking comes first because cells start out locked, so protecting without this step
        ' would lock the whole sheet.
        app.ActiveSheet.Cells.Locked = False
        app.Selection.Locked = True
        app.ActiveSheet.Protect(Text1.Text)
        Me.Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub
End Class
