' Part of the Word stand-in: the printer. Each job appends one line, file<Tab>pages<Tab>sides,
' to the file named by the environment variable OFFICEHOST_PRINT_LOG (default: print.log in the
' temp folder).
Public Module WordPrinter
    Public Sub Log(file As String, pages As String, sides As Integer)
        Dim p = Environment.GetEnvironmentVariable("OFFICEHOST_PRINT_LOG")
        If String.IsNullOrEmpty(p) Then p = IO.Path.Combine(IO.Path.GetTempPath(), "print.log")
        IO.File.AppendAllText(p, file & vbTab & pages & vbTab & sides & Environment.NewLine)
    End Sub
End Module
