Public Class 双栏页码
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        If Not 是数字(Text1.Text) Then Exit Sub
        ' Sheet n shows pages 2n-1 and 2n, counted from the starting page.
        Dim a = Val(Text1.Text) - 2
        Globals.ThisAddIn.Application.ActiveDocument.Sections(1).Footers(1).Range.Text = "第{= 2*PAGE" & Format(a, "+0;-0") & "}页        第{= 2*PAGE" & Format(a + 1, "+0;-0") & "}页"
        Me.Close()
    End Sub
End Class
