''' <summary>Gives the active sheet a typed name; a name Excel refuses is reported.</summary>
Public Class C工作表重命名
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Try
            Globals.ThisAddIn.Application.ActiveSheet.Name = TextBox1.Text
            Me.Close()
        Catch ex As Exception
            MsgBox("工作表名称不能为空、重复、多于31个字符或含有 : \ / ? * [ ]", MsgBoxStyle.Exclamation, "提示")
        End Try
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub
End Class
