''' <summary>
''' Writes the typed text as the formula of the selected cells, so text starting with = is
''' evaluated, then closes the form.
''' </summary>
Public Class T填满单元格
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        On Error Resume Next
        If Text1.Text = "" Then MsgBox("请输入内容！") : Exit Sub
        Globals.ThisAddIn.Application.Selection.Formula = Text1.Text
        Me.Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub
End Class
