''' <summary>A small window on top listing the sheets; a click activates one.</summary>
Public Class 快速访问栏
    Private Sub 快速访问栏_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Names are read once on load, so sheets added or renamed later appear only when the
        ' window opens again.
        For Each sh In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
            ListBox1.Items.Add(sh.Name)
        Next
    End Sub

    Private Sub ListBox1_Click(sender As Object, e As EventArgs) Handles ListBox1.Click
        On Error Resume Next
        ' ListBox1.Text is the selected name, used to find the sheet.
        Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(ListBox1.Text).Activate()
    End Sub

    Private Sub 退出_Click(sender As Object, e As EventArgs) Handles 退出.Click
        Me.Close()
    End Sub
End Class
