''' <summary>
''' Puts the typed prefix and suffix around the value of each selected non-empty cell that holds no
''' formula; either text may be empty, but not both.
''' </summary>
Public Class Z前后缀
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        On Error Resume Next
        If Text1.Text = "" And Text2.Text = "" Then MsgBox("请输入前缀或后缀！") : Exit Sub
        For Each c In Globals.ThisAddIn.Application.Selection
            If c.Text <> "" And Not c.HasFormula Then c.Value = Text1.Text & c.Value & Text2.Text
        Next
        Me.Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub
End Class
