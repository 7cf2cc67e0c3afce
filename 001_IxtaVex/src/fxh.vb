''' <summary>
''' Notice that this copy is unregistered and limited (AlraTia shows it too).
''' </summary>
Public Class fxh

    Private Sub 确定_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 确定.Click
        Me.Close()
    End Sub
End Class
