''' <summary>
''' Checks that each host starts with its add-in's ribbon. Excel must show both tabs with the
''' expected total number of buttons, and a function button must write its formula to the active
''' cell and to the recorded wizard result. Word must build its buttons and insert a character after
''' typed text.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub ExcelLoadsBothRibbonsAndAFunctionButtonWritesItsFormula()
        Dim host = ExcelSession()
        Assert.Equal({"SYRINIA 工具", "SYRINIA 函数"}, host.Tabs.Select(Function(t) t.Label).ToArray())
        Assert.Equal(159 + 58, host.Tabs.Sum(Function(t) t.Groups.Sum(Function(g) g.Buttons.Count)))
        host.Excel.ActiveSheet.Range("B2").Select()
        Excel.FunctionWizard.Answer = True
        host.Click("sortraisepower")
        Assert.Equal("=ordinapotenzia(A3:D6,4)", host.Excel.ActiveCell.Formula)
        Assert.Equal("=ordinapotenzia(A3:D6,4)", Excel.FunctionWizard.LastFormula)
    End Sub

    <Fact>
    Public Sub WordBuildsTheRibbonFromGetCustomUIAndCallsHandlersByName()
        Dim host = WordSession()
        Assert.Equal(46, host.Tabs.Sum(Function(t) t.Groups.Sum(Function(g) g.Buttons.Count)))
        host.Word.Selection.TypeText("是否同意")
        host.Click("空")
        Assert.Equal("是否同意□", host.Word.ActiveDocument.Content.Text)
    End Sub
End Class
