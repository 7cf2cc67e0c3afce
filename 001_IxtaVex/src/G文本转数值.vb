''' <summary>
''' Converts selected cells whose value is a numeric string into Double values; numbers, blanks and
''' non-numeric text stay as they are.
''' </summary>
Public Class G文本转数值
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        On Error Resume Next
        For Each c In Globals.ThisAddIn.Application.Selection
            If TypeOf c.Value Is String AndAlso IsNumeric(c.Value) Then c.Value = CDbl(c.Value)
        Next
        Me.Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub
End Class
