' Ribbon click handlers that each create a new instance of their own window class and call Show on
' it, so every click opens another window.
Imports Microsoft.Office.Tools.Ribbon

Partial Public Class Ribbon1
    Inherits RibbonBase

    '目录文件链接
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As RibbonControlEventArgs)
        ' Errors are suppressed, so a failure while creating or showing the window makes the click
        ' do nothing visible.
        On Error Resume Next
        Dim menuFrom As New 目录文件路径
        menuFrom.Show()
    End Sub
    '小计年月
    Private Sub Button987_Click(ByVal sender As System.Object, ByVal e As RibbonControlEventArgs)
        On Error Resume Next
        Dim ZFrom As New 小计年月
        ZFrom.Show()
    End Sub
    '替换 *
    Private Sub Button365_Click(ByVal sender As System.Object, ByVal e As RibbonControlEventArgs)
        On Error Resume Next
        Dim NFrom As New N替换星号
        NFrom.Show()
    End Sub
End Class
