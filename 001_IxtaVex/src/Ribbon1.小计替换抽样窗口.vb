' Ribbon click handlers, each of which builds a new form instance and shows it, so repeated clicks
' open separate windows.
Partial Public Class Ribbon1
    Inherits Microsoft.Office.Tools.Ribbon.RibbonBase

#Region "Windows"


    Private Sub ShowSubtotalByMonth(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        ' Any error while constructing or showing the form is skipped silently, with no message to
        ' the user.
        On Error Resume Next
        Dim ab As New 小计年月
        ' Show returns immediately, so the ribbon stays usable while the form is open.
        ab.Show()
    End Sub

    Private Sub ShowReplaceAsterisk(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        On Error Resume Next
        Dim N As New N替换星号
        N.Show()
    End Sub

    Private Sub ShowRandomSampling(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        On Error Resume Next
        Dim C As New 抽样随机
        C.Show()
    End Sub

#End Region

End Class
