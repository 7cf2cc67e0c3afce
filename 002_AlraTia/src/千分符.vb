''' <summary>
''' Adds thousands separators to the numbers in the Word selection, so 12345.67890 becomes
''' 12,345.67890 and a run of three digits or fewer is left alone.
''' </summary>
Public Class 千分符
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Dim s = Globals.ThisAddIn.Application.Selection
        ' One digit anywhere is enough to pass, even if no number is long enough to change.
        If Not System.Text.RegularExpressions.Regex.IsMatch(s.Text, "\d") Then
            MsgBox("请先选中数字！")
            Exit Sub
        End If
        ' Whole-number parts only: the digits after a decimal point keep no separators.
        s.Text = System.Text.RegularExpressions.Regex.Replace(s.Text, "(?<![.\d])\d{4,}", Function(m) Format(CDec(m.Value), "#,##0"))
        Me.Close()
    End Sub
End Class
