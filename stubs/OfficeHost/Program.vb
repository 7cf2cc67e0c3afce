' OfficeHost: the stand-in for Excel and Word as hosts. "OfficeHost excel [workbook]" starts
' the Excel stand-in with IxtaVex, "OfficeHost word [document]" the Word stand-in with AlraTia.
Module Program
    <STAThread()>
    Sub Main(args As String())
        Application.EnableVisualStyles()
        Dim kind = If(args.Length > 0, args(0).ToLowerInvariant(), "excel")
        Dim file = If(args.Length > 1, args(1), Nothing)
        Dim session As HostSession = If(kind = "word", HostSession.StartWord(file), HostSession.StartExcel(file))
        Application.Run(New HostWindow(session))
        session.AddIn.Stop()
    End Sub
End Module
