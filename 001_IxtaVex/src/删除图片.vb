''' <summary>Deletes the active sheet's pictures.</summary>
Public Class 删除图片
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        On Error Resume Next
        ' Shapes holds every drawing object on the sheet, not only pictures, so each of them is
        ' deleted.
        For Each p In Globals.ThisAddIn.Application.ActiveSheet.Shapes
            p.Delete()
        Next
        Me.Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub
End Class
