''' <summary>
''' Sets the active sheet's print area to the selection on paper size 9, turns Zoom off so the
''' one-page-wide, one-page-tall fit applies, then closes; the other button only closes the form.
''' </summary>
Public Class TA4图
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        On Error Resume Next
        Dim app = Globals.ThisAddIn.Application
        With app.ActiveSheet.PageSetup
            .PaperSize = 9
            .PrintArea = app.Selection.Address
            .Zoom = False
            .FitToPagesWide = 1
            .FitToPagesTall = 1
        End With
        Me.Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub
End Class
