''' <summary>
''' The language the function buttons of Ribbon1 write their formulas in.
''' </summary>
Public Module LanguageModule
    Public SelectedLanguage As String
End Module
