''' <summary>
''' Colours every n-th row of the selection with the colour shown on the 颜色 button, where n is what
''' 数 gives for the typed interval.
''' </summary>
Public Class 填充颜色行

    Private Sub 确定_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 确定.Click
        On Error Resume Next
        Dim r = 选区()
        If r Is Nothing Then Exit Sub
        Dim n = 数(间隔.Text)
        ' A zero n stops here, since a For loop with Step 0 would never end.
        If n = 0 Then Exit Sub
        ' With n = 3 in a 10-row selection, rows 3, 6 and 9 are coloured.
        For i As Integer = n To r.Rows.Count Step n
            ' ToOle turns the .NET colour into the integer colour value Excel expects.
            r.Rows(i).Interior.Color = ColorTranslator.ToOle(颜色.BackColor)
        Next
    End Sub

    Private Sub 颜色_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 颜色.Click
        ' The dialog starts at the current colour, and the button's back colour is where the
        ' choice is kept.
        Dim d As New System.Windows.Forms.ColorDialog With {.Color = 颜色.BackColor}
        If d.ShowDialog() = System.Windows.Forms.DialogResult.OK Then 颜色.BackColor = d.Color
    End Sub

    Private Sub 退出_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 退出.Click
        Me.Close()
    End Sub
End Class
