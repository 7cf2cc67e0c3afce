' Part of the Office stand-in: the printer. Each job appends one line "file<Tab>pages<Tab>sides"
' to the file that OFFICEHOST_PRINT_LOG names (default: print.log in the temp folder).
Public Module Printer
    Public Sub Log(file As String, pages As Object, sides As Integer)
        Dim target = Environment.GetEnvironmentVariable("OFFICEHOST_PRINT_LOG")
        If String.IsNullOrEmpty(target) Then target = IO.Path.Combine(IO.Path.GetTempPath(), "print.log")
        IO.File.AppendAllText(target, file & vbTab & CStr(pages) & vbTab & sides & vbCrLf)
    End Sub
End Module
