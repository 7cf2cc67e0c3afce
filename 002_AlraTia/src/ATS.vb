''' <summary>Done: cgg files were processed.</summary>
Public Class ATS
    Private Sub ATS_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Built on load, so it shows cgg's value when the window opens.
        Label1.Text = "完成！共处理了 " & cgg & " 个文件。"
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()
    End Sub
End Class
