'------------------------------------------------------------------------------
' The VSTO-generated part of the add-in: the host hands in Excel and the ribbons are made here.
'------------------------------------------------------------------------------
Partial Public NotInheritable Class ThisAddIn
    Inherits Microsoft.Office.Tools.AddInBase

    Friend CustomTaskPanes As Microsoft.Office.Tools.CustomTaskPaneCollection
    Friend WithEvents Application As Microsoft.Office.Interop.Excel.Application
    ''' <summary>The navigation pane that serves every workbook when panes are not per workbook.</summary>
    Friend TaskPane As Microsoft.Office.Tools.CustomTaskPane

    Public Sub New(ByVal factory As Microsoft.Office.Tools.Excel.ApplicationFactory, ByVal serviceProvider As System.IServiceProvider)
        MyBase.New(factory, serviceProvider, "AddIn", "ThisAddIn")
        Globals.Factory = factory
    End Sub

    Protected Overrides Sub Initialize()
        MyBase.Initialize()
        Me.Application = Me.GetHostItem(Of Microsoft.Office.Interop.Excel.Application)()
        Me.CustomTaskPanes = New Microsoft.Office.Tools.CustomTaskPaneCollection()
        Globals.ThisAddIn = Me
    End Sub

    Protected Overrides Function CreateRibbonObjects() As Microsoft.Office.Tools.Ribbon.RibbonBase()
        Return New Microsoft.Office.Tools.Ribbon.RibbonBase() {Globals.Ribbons.RibbonI, Globals.Ribbons.Ribbon1}
    End Function
End Class
