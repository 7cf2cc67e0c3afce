''' <summary>
''' State of the function-insert buttons of RibbonI.3.2: the wizard fill mode, the host version
''' and what the loader answered.
''' </summary>
Public Module mao
    Public FormulaMode, WizardFillMode, FunctionsLoaded, LoadResult As String
    Public ExcelVersion As Integer
End Module
