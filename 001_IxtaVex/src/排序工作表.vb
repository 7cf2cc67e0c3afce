''' <summary>Orders the sheets by name, ascending or descending.</summary>
Public Class 排序工作表
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        On Error Resume Next
        Dim ws = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets, n As New List(Of String)
        For Each sh In ws
            n.Add(sh.Name)
        Next
        n.Sort()
        If RadioButton2.Checked Then n.Reverse()
        For i = 1 To n.Count
            ' Moving the i-th name to position i builds the order from the front: after step i,
            ' positions 1 to i hold the first i names.
            ws(n(i - 1)).Move(Before:=ws(i))
        Next
        Me.Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub
End Class
