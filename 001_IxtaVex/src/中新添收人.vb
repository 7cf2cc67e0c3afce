''' <summary>
''' Adds a recipient row to 中收人 (xzsjr = "A") or edits its selected row (xgsjr = "A"): the
''' four parallel lists get address, name, gender and custom field at the same index.
''' </summary>
Public Class 中新添收人
    Dim f As 中收人

    Private Sub 中新添收人_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        On Error Resume Next
        f = Application.OpenForms("中收人")
        If xgsjr = "A" Then
            Me.Text = "修改收件人"
            Dim i As Integer = f.List1.SelectedIndex
            If i < 0 Then Exit Sub
            TextBox1.Text = f.List1.Items(i)
            TextBox2.Text = Trim(f.List2.Items(i))
            ComboBox1.Text = Trim(f.List3.Items(i))
            TextBox3.Text = Trim(f.List4.Items(i))
        End If
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim i As Integer = f.List1.SelectedIndex
        If Trim(TextBox1.Text) = "" Then
            MsgBox("请输入邮箱地址！")
            Exit Sub
        End If
        If xzsjr = "A" Then
            f.List1.Items.Add(Trim(TextBox1.Text))
            f.List2.Items.Add(TextBox2.Text)
            f.List3.Items.Add(ComboBox1.Text)
            f.List4.Items.Add(TextBox3.Text)
        ElseIf i < 0 Then
            MsgBox("请先选中要修改的收件人！")
            Exit Sub
        Else
            f.List1.Items(i) = Trim(TextBox1.Text)
            f.List2.Items(i) = TextBox2.Text
            f.List3.Items(i) = ComboBox1.Text
            f.List4.Items(i) = TextBox3.Text
        End If
        f.Frame2.Text = "该组共有" & f.List1.Items.Count & "个收件人"
        Me.Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub
End Class
