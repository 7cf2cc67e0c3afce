''' <summary>
''' Replaces every asterisk in the selected constant cells with Text1's text; an empty Text1 deletes
''' them, and formula cells are skipped.
''' </summary>
Public Class N替换星号
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        On Error Resume Next
        For Each c In Globals.ThisAddIn.Application.Selection
            If InStr(c.Text, "*") > 0 And Not c.HasFormula Then c.Value = Replace(c.Value, "*", Text1.Text)
        Next
        Me.Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub
End Class
