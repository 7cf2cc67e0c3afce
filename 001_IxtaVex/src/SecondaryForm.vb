''' <summary>
''' Tips on the function wizard; 不再显示 stops them showing again.
''' </summary>
Public Class SecondaryForm

    Private Sub 不再显示_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 不再显示.Click
        SettingsStore.AppState.ShowSecondaryForm = "False"
        Me.Close()
    End Sub

    Private Sub 退出_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 退出.Click
        Me.Close()
    End Sub
End Class
