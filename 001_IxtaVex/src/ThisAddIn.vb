''' <summary>
''' Both the Startup and Shutdown handlers are empty, so loading the add-in runs nothing extra.
''' </summary>
Public Class ThisAddIn

    Private Sub ThisAddIn_Startup() Handles Me.Startup

    End Sub

    Private Sub ThisAddIn_Shutdown() Handles Me.Shutdown

    End Sub

End Class
