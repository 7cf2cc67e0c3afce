''' <summary>Writes the names and full paths of a chosen folder's files from the active cell down, the paths as hyperlinks.</summary>
Public Class 目录文件路径
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim c = Globals.ThisAddIn.Application.ActiveCell, d As String, f As String, i = 0
        With Globals.ThisAddIn.Application.FileDialog(Microsoft.Office.Core.MsoFileDialogType.msoFileDialogFolderPicker)
            .Title = "选择文件夹"
            If .Show() = 0 OrElse .SelectedItems(1) = "" Then MsgBox("未选择文件夹", MsgBoxStyle.Exclamation, "提示") : Exit Sub
            d = .SelectedItems(1) & "\"
        End With
        f = Dir(d & "*.*")
        Do While f <> ""
            c.Offset(i, 0).Value = f
            c.Offset(i, 1).Formula = "=HYPERLINK(""" & d & f & """)"
            i += 1
            f = Dir()
        Loop
        Me.Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub
End Class
