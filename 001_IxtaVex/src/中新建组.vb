''' <summary>Asks a group name and adds it to 中收人's group list, chosen, with no recipients yet.</summary>
Public Class 中新建组
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim zm As String = Trim(TextBox1.Text)
        Dim f As 中收人 = Application.OpenForms("中收人")
        ' The name becomes the file em\<name>.ini and "=" separates names in the registry.
        If zm = "" Or zm Like "*[\/:*?""<>|=]*" Then
            MsgBox("请输入组名（不能含有 \ / : * ? "" < > | =）！")
            Exit Sub
        End If
        If f.Combo1.Items.Contains(zm) Then
            MsgBox("该组已存在！")
            Exit Sub
        End If
        f.Combo1.Items.Add(zm)
        f.Combo1.SelectedIndex = f.Combo1.Items.Count - 1
        Me.Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub
End Class
