''' <summary>After confirmation deletes the settings the add-ins keep in the registry.</summary>
Public Class 清理
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        On Error Resume Next
        For Each k In {"Software\HBGK88Area", "Software\SYRINIA\IxtaVex", "Software\PRIVITOR"}
            My.Computer.Registry.CurrentUser.DeleteSubKeyTree(k, False)
        Next
        Me.Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub
End Class
