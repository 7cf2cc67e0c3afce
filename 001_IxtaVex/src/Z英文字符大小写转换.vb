''' <summary>
''' Converts the text of each selected text cell to upper, lower or proper case, following the
''' chosen radio button; number cells are left alone.
''' </summary>
Public Class Z英文字符大小写转换
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        On Error Resume Next
        If Not (RadioButton1.Checked Or RadioButton2.Checked Or RadioButton3.Checked) Then MsgBox("请选择转换方式！") : Exit Sub
        ' Proper case capitalises the first letter of each word, so hello world becomes Hello
        ' World.
        Dim m = If(RadioButton1.Checked, VbStrConv.Uppercase, If(RadioButton2.Checked, VbStrConv.Lowercase, VbStrConv.ProperCase))
        For Each c In Globals.ThisAddIn.Application.Selection
            If TypeOf c.Value Is String Then c.Value = StrConv(c.Value, m)
        Next
        Me.Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub
End Class
