''' <summary>
''' Marks each digit in the selected text cells as superscript or subscript, following the chosen
''' radio button, then closes the form.
''' </summary>
Public Class Z文字上下标
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        On Error Resume Next
        If Not RadioButton1.Checked And Not RadioButton2.Checked Then MsgBox("请选择上标或下标！") : Exit Sub
        For Each c In Globals.ThisAddIn.Application.Selection
            Dim t As String = c.Value
            If TypeOf c.Value Is String Then
                For i = 1 To Len(t)
                    ' Like "#" matches one digit 0 to 9, and Characters(i, 1) counts from 1 like
                    ' Mid, so position i in t is the same character in the cell.
                    If Mid(t, i, 1) Like "#" Then
                        If RadioButton1.Checked Then c.Characters(i, 1).Font.Superscript = True Else c.Characters(i, 1).Font.Subscript = True
                    End If
                Next
            End If
        Next
        Me.Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub
End Class
