''' <summary>
''' Copies the values of the selection's visible cells to a chosen place, leaving out hidden rows
''' and columns.
''' </summary>
Public Class 黏贴可见值
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        On Error Resume Next
        Dim app = Globals.ThisAddIn.Application
        Dim src = app.Selection
        ' Hidden so a cell can be picked in the sheet; InputBox with Type 8 returns a range, or
        ' False on cancel, hence the Boolean test.
        Me.Hide()
        Dim dst = app.InputBox("选择黏贴位置", "黏贴可见值", Type:=8)
        Me.Close()
        If TypeOf dst Is Boolean Then Exit Sub
        ' The visible rows and columns are written next to each other from the chosen cell on.
        Dim r = 0
        For i = 1 To src.Rows.Count
            If Not src.Rows(i).EntireRow.Hidden Then
                Dim k = 0
                For j = 1 To src.Columns.Count
                    If Not src.Columns(j).EntireColumn.Hidden Then
                        dst.Cells(r + 1, k + 1).Value = src.Cells(i, j).Value
                        k = k + 1
                    End If
                Next
                ' r advances only for visible rows, so the copy has no gaps.
                r = r + 1
            End If
        Next
    End Sub
End Class
