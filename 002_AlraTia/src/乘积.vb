''' <summary>
''' Multiplies the numbers in the selected text and types the product after it.
''' </summary>
Public Class 乘积
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Dim s = Globals.ThisAddIn.Application.Selection, t As Double = 1, n = 0
        ' Commas go first so 1,200 is one number; a minus counts, so 5-3 gives 5 × -3 = -15.
        For Each m As System.Text.RegularExpressions.Match In System.Text.RegularExpressions.Regex.Matches(s.Text.Replace(",", ""), "-?\d+(\.\d+)?")
            t *= CDbl(m.Value)
            n += 1
        Next
        If n = 0 Then
            MsgBox("请先选中数字！")
            Exit Sub
        End If
        ' Collapses the selection so the result is typed after the numbers, not over them.
        s.MoveRight(Microsoft.Office.Interop.Word.WdUnits.wdCharacter, 1)
        s.TypeText("=" & t)
        Me.Close()
    End Sub
End Class
