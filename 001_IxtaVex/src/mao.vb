''' <summary>
''' State of RibbonI's function-insert buttons that use IxtaVex.xlam: the wizard fill mode,
''' the host version and what the loader answered.
''' </summary>
Public Module mao
    Public FormulaMode, WizardFillMode, FunctionsLoaded, LoadResult As String
    Public ExcelVersion As Integer
End Module
