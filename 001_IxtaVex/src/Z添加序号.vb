''' <summary>
''' Puts a running number in front of the value of each selected non-empty cell without a formula,
''' starting at the typed value and growing by the typed step.
''' </summary>
Public Class Z添加序号
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        On Error Resume Next
        If Not IsNumeric(Text1.Text) Or Not IsNumeric(Text2.Text) Then MsgBox("起始值和步长须为数字！") : Exit Sub
        Dim n As Double = Text1.Text
        For Each c In Globals.ThisAddIn.Application.Selection
            If c.Text <> "" And Not c.HasFormula Then
                ' With start 1 and step 2, cells A, B, C become 1A, 3B, 5C; skipped cells do not
                ' advance n.
                c.Value = n & c.Value
                n = n + Text2.Text
            End If
        Next
        Me.Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub
End Class
