''' <summary>From the chosen workbooks, stacks the sheets of one name into one sheet of that name in a new workbook.</summary>
Public Class 合并同名表
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim app = Globals.ThisAddIn.Application, fs = 合并工作簿.选择文件()
        If fs Is Nothing Then Exit Sub
        On Error Resume Next
        ' first holds the new workbook's starting sheet, so the first sheet name reuses it instead
        ' of adding a sheet; it is cleared once used.
        Dim nb = app.Workbooks.Add(), first = nb.Worksheets(1), d As Object
        For Each f In fs
            Dim b = app.Workbooks.Open(f)
            For Each sh In b.Worksheets
                Dim u = sh.UsedRange, v = u.Value
                ' An empty sheet's UsedRange value is Nothing, so that sheet is skipped.
                If v Is Nothing Then Continue For
                d = Nothing
                For Each s In nb.Worksheets
                    If s.Name = sh.Name Then d = s
                Next
                If d Is Nothing Then
                    ' If(first, ...) gives first while it is still set, and otherwise a new last
                    ' sheet.
                    d = If(first, nb.Worksheets.Add(After:=nb.Worksheets(nb.Worksheets.Count)))
                    d.Name = sh.Name
                    first = Nothing
                End If
                ' Data goes on the row after the target's used range, so sheets of one name stack
                ' in the order the files were chosen.
                Dim r = If(d.UsedRange.Value Is Nothing, 1, d.UsedRange.Row + d.UsedRange.Rows.Count)
                d.Cells(r, 1).Resize(u.Rows.Count, u.Columns.Count).Value = v
            Next
            ' Closing without saving leaves the source files unchanged.
            b.Close(False)
        Next
        nb.Activate()
        Me.Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub
End Class
