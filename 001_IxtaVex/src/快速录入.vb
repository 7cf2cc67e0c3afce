''' <summary>
''' Keeps a list of typed entries; a double-click writes the chosen one into the active cell and
''' steps down, for entering repeated values quickly.
''' </summary>
Public Class 快速录入
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        On Error Resume Next
        If Text1.Text = "" Then MsgBox("请输入要添加的内容！") : Exit Sub
        ListBox1.Items.Add(Text1.Text)
        Text1.Text = ""
    End Sub

    ''' <summary>Writes the entry into the active cell and moves one row down.</summary>
    Private Sub ListBox1_DoubleClick(sender As Object, e As EventArgs) Handles ListBox1.DoubleClick
        On Error Resume Next
        If ListBox1.SelectedIndex < 0 Then Exit Sub
        ' Set through Formula, so an entry starting with = is entered as a formula.
        Globals.ThisAddIn.Application.ActiveCell.Formula = ListBox1.Text
        Globals.ThisAddIn.Application.ActiveCell.Offset(1, 0).Select()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub
End Class
