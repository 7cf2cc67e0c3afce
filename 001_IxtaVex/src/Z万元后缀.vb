''' <summary>
''' Gives each selected numeric cell a display format that shows its value in units of ten thousand
''' with a 万元 suffix, leaving the stored value unchanged; the form closes only when at least one
''' cell was formatted.
''' </summary>
Public Class Z万元后缀
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        On Error Resume Next
        Dim k As Integer
        For Each c In Globals.ThisAddIn.Application.Selection
            If TypeOf c.Value Is Double Then
                ' "!." puts a point four digits from the right: 123456 shows 12.3456万元.
                c.NumberFormat = "0!.0000""万元"""
                k = k + 1
            End If
        Next
        If k = 0 Then MsgBox("选中的单元格里没有数字！") Else Me.Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub
End Class
