''' <summary>Saves the active sheet's pictures as files in a chosen folder.</summary>
Public Class 导出图片
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        With Globals.ThisAddIn.Application.FileDialog(Microsoft.Office.Core.MsoFileDialogType.msoFileDialogFolderPicker)
            .Title = "选择保存位置"
            If .Show() = 0 OrElse .SelectedItems(1) = "" Then MsgBox("未选择保存位置", MsgBoxStyle.Exclamation, "提示") : Exit Sub
            If 导出(.SelectedItems(1)) Then Me.Close()
        End With
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    ''' <summary>Each picture through a chart of its own into folder\name.png; False, after a message, when there is none.</summary>
    Friend Shared Function 导出(folder As String) As Boolean
        Dim sh = Globals.ThisAddIn.Application.ActiveSheet
        If sh.Shapes.Count = 0 Then MsgBox("当前工作表没有图片", MsgBoxStyle.Exclamation, "提示") : Return False
        On Error Resume Next
        For Each p In sh.Shapes
            p.CopyPicture()
            Dim c = sh.ChartObjects.Add(0, 0, 100, 100)
            c.Chart.Paste()
            c.Chart.Export(folder & "\" & p.Name & ".png")
            c.Delete()
        Next
        Return True
    End Function
End Class
