''' <summary>
''' Tries to unprotect the active workbook with the typed password; on any error it reports a wrong
''' password and stays open.
''' </summary>
Public Class 解除工作簿保护
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        On Error Resume Next
        Globals.ThisAddIn.Application.ActiveWorkbook.Unprotect(Text1.Text)
        If Err.Number <> 0 Then MsgBox("密码错误，未能解除保护！") Else Me.Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub
End Class
