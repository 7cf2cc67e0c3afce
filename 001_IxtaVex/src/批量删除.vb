''' <summary>Deletes the checked sheets; one sheet at least stays, as Excel requires.</summary>
Public Class 批量删除
    Private Sub 批量删除_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        For Each sh In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
            CheckedListBox1.Items.Add(sh.Name)
        Next
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim app = Globals.ThisAddIn.Application, c = CheckedListBox1.CheckedItems
        ' Checking every name counts as too many: with 5 sheets, 5 checked is refused and 4
        ' allowed.
        If c.Count = 0 OrElse c.Count = CheckedListBox1.Items.Count Then MsgBox("请勾选要删除的工作表，至少保留一张", MsgBoxStyle.Exclamation, "提示") : Exit Sub
        On Error Resume Next
        ' Stops Excel asking to confirm each delete; errors are skipped inside the loop, so the
        ' line restoring alerts still runs.
        app.DisplayAlerts = False
        For Each n In c
            app.ActiveWorkbook.Worksheets(n).Delete()
        Next
        app.DisplayAlerts = True
        Me.Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub
End Class
