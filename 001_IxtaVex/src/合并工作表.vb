''' <summary>Stacks the used range of every sheet into a new last sheet 合并.</summary>
Public Class 合并工作表
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        On Error Resume Next
        ' ws("合并") raises an error when no such sheet exists; since errors are resumed, Err.Number
        ' = 0 means the sheet is already there.
        Dim ws = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets, r = 1, d = ws("合并")
        If Err.Number = 0 Then MsgBox("已有工作表「合并」", MsgBoxStyle.Exclamation, "提示") : Exit Sub
        d = ws.Add(After:=ws(ws.Count))
        d.Name = "合并"
        For Each sh In ws
            Dim u = sh.UsedRange, v = u.Value
            ' The new sheet itself is skipped, and r moves down by each block's row count, so
            ' blocks of 3 and 5 rows land at rows 1 and 4.
            If sh IsNot d AndAlso v IsNot Nothing Then
                d.Cells(r, 1).Resize(u.Rows.Count, u.Columns.Count).Value = v
                r += u.Rows.Count
            End If
        Next
        Me.Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub
End Class
