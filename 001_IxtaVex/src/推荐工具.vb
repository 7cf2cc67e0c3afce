''' <summary>Lists the tool groups of the two add-ins.</summary>
Public Class 推荐工具
    Private Sub 退出_Click(sender As Object, e As EventArgs) Handles 退出.Click
        Me.Close()
    End Sub
End Class
