Public Class 禁止输入重复值
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        On Error Resume Next
        Dim s = Globals.ThisAddIn.Application.Selection
        s.Validation.Delete()
        ' Custom rule (7), stop alert (1): a value may occur once in the range.
        s.Validation.Add(7, 1, 1, "=COUNTIF(" & s.Address & "," & s.Cells(1, 1).Address(False, False) & ")=1")
        s.Validation.ErrorMessage = "不能输入重复值！"
        Me.Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub
End Class
