''' <summary>
''' The navigation pane: the open workbooks and the active workbook's sheets.
''' </summary>
Public Class PaneControl
    Inherits System.Windows.Forms.UserControl

    Public Sub FillBook()
    End Sub

    Public Sub FillSheet()
    End Sub
End Class
