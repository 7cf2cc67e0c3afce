''' <summary>
''' Settings of the macro buttons: the database kind (宏设置 chooses it) and whether macros load.
''' </summary>
Public Module PublicMangeVariable
    Public dbtype, ifLoadMacro, lastColutNmae, lastFlodName, ExcelVersion As String
    Public SQLVersion As Integer
End Module
