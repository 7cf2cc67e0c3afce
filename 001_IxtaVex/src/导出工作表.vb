''' <summary>Saves each checked sheet as a workbook of its own in a chosen folder.</summary>
Public Class 导出工作表
    ''' <summary>
    ''' Each worksheet name goes in checked, so every sheet is exported unless the user unchecks
    ''' some.
    ''' </summary>
    Private Sub 导出工作表_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        For Each sh In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
            CheckedListBox1.Items.Add(sh.Name, True)
        Next
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim app = Globals.ThisAddIn.Application, wb = app.ActiveWorkbook, d As String
        If CheckedListBox1.CheckedItems.Count = 0 Then MsgBox("请勾选要导出的工作表", MsgBoxStyle.Exclamation, "提示") : Exit Sub
        With app.FileDialog(Microsoft.Office.Core.MsoFileDialogType.msoFileDialogFolderPicker)
            .Title = "选择保存位置"
            If .Show() = 0 OrElse .SelectedItems(1) = "" Then MsgBox("未选择保存位置", MsgBoxStyle.Exclamation, "提示") : Exit Sub
            ' The trailing backslash lets names be appended directly: folder D and sheet 一月 give
            ' D\一月.xlsx.
            d = .SelectedItems(1) & "\"
        End With
        On Error Resume Next
        For Each n In CheckedListBox1.CheckedItems
            ' Copy with no destination puts the sheet in a new workbook that becomes active, so
            ' SaveAs and Close act on that copy and not on wb.
            wb.Worksheets(n).Copy()
            app.ActiveWorkbook.SaveAs(d & n & ".xlsx")
            app.ActiveWorkbook.Close(False)
        Next
        wb.Activate()
        Me.Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub
End Class
