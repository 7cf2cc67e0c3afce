''' <summary>
''' Rewrites each selected cell whose shown text reads as a date as year, month and day joined by
''' the chosen separator.
''' </summary>
Public Class Z日期间隔符
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        On Error Resume Next
        If ComboBox1.Text = "" Then MsgBox("请选择间隔符！") : Exit Sub
        For Each c In Globals.ThisAddIn.Application.Selection
            ' Dots and slashes become hyphens first, so all three written forms match the one
            ' pattern before IsDate parses them.
            Dim t = Replace(Replace(c.Text, ".", "-"), "/", "-")
            If t Like "*#-*#-*#" And IsDate(t) Then
                Dim d = CDate(t)
                ' Formatting as text keeps Excel from turning the result back into a date, so the
                ' month and day keep their leading zeros.
                c.NumberFormat = "@"
                c.Value = Join({Format(d, "yyyy"), Format(d, "MM"), Format(d, "dd")}, ComboBox1.Text)
            End If
        Next
        Me.Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub
End Class
