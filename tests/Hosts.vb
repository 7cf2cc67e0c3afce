' The add-ins loaded once each for the whole run, as OfficeHost loads them: a VSTO add-in
' starts once per process. Tests run one after another because they share them.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Module Hosts
    Private _excel As HostSession, _word As HostSession

    ''' <summary>Excel with IxtaVex, on a new empty workbook for each test; windows that an
    ''' earlier test left open are closed.</summary>
    Public Function ExcelSession() As HostSession
        CloseWindows()
        If _excel Is Nothing Then _excel = HostSession.StartExcel()
        _excel.Excel.Workbooks.Add()
        Return _excel
    End Function

    ''' <summary>Word with AlraTia, on a new empty document for each test.</summary>
    Public Function WordSession() As HostSession
        CloseWindows()
        If _word Is Nothing Then _word = HostSession.StartWord()
        _word.Word.Documents.Add()
        Return _word
    End Function

    Private Sub CloseWindows()
        For Each f In System.Windows.Forms.Application.OpenForms.Cast(Of System.Windows.Forms.Form)().ToList()
            f.Close()
        Next
    End Sub
End Module
