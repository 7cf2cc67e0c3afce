''' <summary>
''' What both ribbon designers use to lay out their groups and buttons.
''' </summary>
Friend Module RibbonDesign
    ''' <summary>
    ''' Builds a group from the add-in's ribbon factory, labels it and adds it to the tab, then
    ''' returns it so callers can fill it through AddButton.
    ''' </summary>
    Friend Function AddGroup(ByVal tab As Microsoft.Office.Tools.Ribbon.RibbonTab, ByVal label As String) As Microsoft.Office.Tools.Ribbon.RibbonGroup
        Dim group As Microsoft.Office.Tools.Ribbon.RibbonGroup = Globals.Factory.GetRibbonFactory().CreateRibbonGroup
        group.Label = label
        tab.Groups.Add(group)
        Return group
    End Function

    Friend Sub AddButton(ByVal group As Microsoft.Office.Tools.Ribbon.RibbonGroup, ByVal label As String, ByVal handler As Microsoft.Office.Tools.Ribbon.RibbonControlEventHandler)
        Dim button As Microsoft.Office.Tools.Ribbon.RibbonButton = Globals.Factory.GetRibbonFactory().CreateRibbonButton
        button.Label = label
        ' Each call makes a new button, so a repeated label gives a second button rather than
        ' reusing the first.
        AddHandler button.Click, handler
        group.Items.Add(button)
    End Sub
End Module
