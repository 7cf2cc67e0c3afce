' Part of the Office stand-in: the pickers answer Windows-style paths ("\tmp\a.xls"), as the
' add-ins expect; these turn them into this machine's paths and back.
Public Module HostPath
    Public Function ToLocal(path As String) As String
        If path Is Nothing Then Return Nothing
        If path.Length >= 2 AndAlso path(1) = ":"c Then path = path.Substring(2)
        Return path.Replace("\", "/")
    End Function

    Public Function ToHost(path As String) As String
        If path Is Nothing Then Return Nothing
        Return path.Replace("/", "\")
    End Function
End Module
