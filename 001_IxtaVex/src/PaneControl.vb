''' <summary>
''' The navigation pane: the open workbooks and the active workbook's sheets; choosing one
''' activates it.
''' </summary>
Public Class PaneControl

    Public Sub FillBook()
        工作簿.Items.Clear()
        For Each wb As Object In Globals.ThisAddIn.Application.Workbooks
            工作簿.Items.Add(wb.Name)
        Next
    End Sub

    Public Sub FillSheet()
        工作表.Items.Clear()
        For Each ws As Object In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
            工作表.Items.Add(ws.Name)
        Next
    End Sub

    ''' <summary>Activates the workbook chosen; its sheets are listed when 综合设置 says so.</summary>
    Private Sub 工作簿_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 工作簿.SelectedIndexChanged
        On Error Resume Next
        If 工作簿.SelectedItem Is Nothing Then Exit Sub
        Globals.ThisAddIn.Application.Workbooks(工作簿.SelectedItem).Activate()
        If gRmXDc1CmLCBuD4rdh.QZHpoNLbr2KlVpkVIj.ListSheets = "True" Then FillSheet()
    End Sub

    Private Sub 工作表_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 工作表.SelectedIndexChanged
        On Error Resume Next
        If 工作表.SelectedItem Is Nothing Then Exit Sub
        Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(工作表.SelectedItem).Activate()
    End Sub
End Class
