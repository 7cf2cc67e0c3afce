''' <summary>
''' Deletes typed characters, spaces and blank paragraphs from the whole active document by running
''' Word's replace all.
''' </summary>
Public Class 清除字符
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        If Text1.Text = "" And Not CheckBox1.Checked And Not CheckBox2.Checked Then
            MsgBox("请输入要删除的字符或勾选一项！")
            Exit Sub
        End If
        With Globals.ThisAddIn.Application.ActiveDocument.Content.Find
            ' Each typed character is removed on its own, so ab removes every a and every b, not
            ' only the pair.
            For i = 1 To Len(Text1.Text)
                .Execute(Mid(Text1.Text, i, 1), , , , , , , , , "", 2)
            Next
            If CheckBox1.Checked Then
                ' The first call removes half-width spaces and the second removes full-width ones.
                .Execute(" ", , , , , , , , , "", 2)
                .Execute("　", , , , , , , , , "", 2)
            End If
            If CheckBox2.Checked Then
                ' One replace all only halves a run of paragraph marks, so it repeats while pairs
                ' are still found: four marks become two, then one.
                Do While .Execute("^p^p", , , , , , , , , "^p", 2)
                Loop
            End If
        End With
        Me.Close()
    End Sub
End Class
