Option Strict On
Option Explicit On

Partial Class ThisAddIn
    Inherits Microsoft.Office.Tools.AddInBase

    Friend WithEvents Application As Microsoft.Office.Interop.Word.Application

    Public Sub New(ByVal factory As Microsoft.Office.Tools.Word.ApplicationFactory, ByVal serviceProvider As System.IServiceProvider)
        MyBase.New(factory, serviceProvider, "AddIn", "ThisAddIn")
        Globals.Factory = factory
    End Sub

    Protected Overrides Sub Initialize()
        MyBase.Initialize()
        Me.Application = Me.GetHostItem(Of Microsoft.Office.Interop.Word.Application)()
        Globals.ThisAddIn = Me
        Me.InternalStartup()
    End Sub

    #Region "Visual Studio 生成的代码"

    Private Sub InternalStartup()
    End Sub

    #End Region

End Class
