' Word add-in whose startup and shutdown do nothing; Office gets its ribbon from a new MyRibbon.
Imports Microsoft.Office.Core


Partial Public Class ThisAddIn

    Private Sub ThisAddIn_Startup() Handles Me.Startup

    End Sub

    Private Sub ThisAddIn_Shutdown() Handles Me.Shutdown

    End Sub

    ''' <summary>
    ''' VSTO calls this when the add-in loads to get the ribbon object.
    ''' </summary>
    Protected Overrides Function CreateRibbonExtensibilityObject() As IRibbonExtensibility
        Return New MyRibbon()
    End Function

End Class
