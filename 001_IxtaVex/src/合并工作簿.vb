''' <summary>Copies every sheet of the chosen workbook files into the active workbook.</summary>
Public Class 合并工作簿
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim app = Globals.ThisAddIn.Application, wb = app.ActiveWorkbook, fs = 选择文件()
        If fs Is Nothing Then Exit Sub
        On Error Resume Next
        For Each f In fs
            Dim b = app.Workbooks.Open(f)
            For Each sh In b.Worksheets
                sh.Copy(After:=wb.Worksheets(wb.Worksheets.Count))
            Next
            b.Close(False)
        Next
        wb.Activate()
        Me.Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    ''' <summary>The files chosen in the picker (an array from 1); Nothing, after a message, when none.</summary>
    Friend Shared Function 选择文件(Optional filter As String = "Excel 文件,*.xls*;*.txt,任意文件,*.*") As Object
        Dim f = Globals.ThisAddIn.Application.GetOpenFilename(filter, , "选择文件", , True)
        If TypeOf f Is Boolean Then MsgBox("未选择文件", MsgBoxStyle.Exclamation, "提示") : Return Nothing
        Return f
    End Function
End Class
