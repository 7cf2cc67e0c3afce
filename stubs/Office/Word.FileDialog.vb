' Part of the Word stand-in: the file picker's filters and first folder, which Word's
' FileDialog (Excel.FileDialog here) takes from 前后缀.
Namespace Interop.Excel

    Partial Public Class FileDialog
        Public Property InitialFileName As String = ""
        Public ReadOnly Property Filters As New FileDialogFilters
    End Class

    Public Class FileDialogFilters
        Private ReadOnly _items As New List(Of String)
        ''' <summary>"任意文件", "*.*" becomes the dialog's "任意文件|*.*".</summary>
        Public Sub Add(Description As String, Extensions As String, Optional Position As Object = Nothing)
            _items.Add(Description & "|" & Extensions)
        End Sub
        Public Function Text() As String
            Return String.Join("|", _items)
        End Function
    End Class

End Namespace
