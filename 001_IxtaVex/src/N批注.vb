''' <summary>
''' Button1 replaces each selected cell's comment with the typed text, Button3 removes comments from
''' the whole selection, and the form stays open after both.
''' </summary>
Public Class N批注
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        On Error Resume Next
        If Text1.Text = "" Then MsgBox("请输入批注内容！") : Exit Sub
        For Each c In Globals.ThisAddIn.Application.Selection
            ' AddComment errors on a cell already holding a comment.
            c.ClearComments()
            c.AddComment(Text1.Text)
        Next
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        On Error Resume Next
        Globals.ThisAddIn.Application.Selection.ClearComments()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub
End Class
