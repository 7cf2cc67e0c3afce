''' <summary>
''' Modal text box; 确定 keeps the typed text in AppState.SelectedFormula.
''' </summary>
Public Class InputDialog

    Private Sub 确定_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 确定.Click
        If TextBox1.Text = "" Then
            MsgBox("请输入内容")
            Exit Sub
        End If
        SettingsStore.AppState.SelectedFormula = TextBox1.Text
        Me.Close()
    End Sub

    Private Sub 退出_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 退出.Click
        Me.Close()
    End Sub
End Class
