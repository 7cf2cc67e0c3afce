Option Strict On
Option Explicit On

Partial Class ThisAddIn

    #Region "Visual Studio 生成的代码"

    Private Sub InternalStartup()
    End Sub

    #End Region

End Class
