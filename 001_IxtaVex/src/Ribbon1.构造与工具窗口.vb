' Builds the ribbon and gives it click handlers, each creating a new form and showing it
' modelessly, so repeated clicks open more copies. Each handler runs under On Error Resume Next,
' so a failure creating or showing a form is silently skipped.
Imports System.ComponentModel.Design.Serialization

Partial Public Class Ribbon1
    Inherits Microsoft.Office.Tools.Ribbon.RibbonBase

    Public Sub New()
        ' The base constructor needs the ribbon factory before InitializeComponent creates the
        ' designer controls, so this call comes first.
        MyBase.New(Globals.Factory.GetRibbonFactory())
        InitializeComponent()
    End Sub

    Private Sub btn查找合并_Click(ByVal sender As Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        On Error Resume Next
        Dim fm As New N查找替换
        ' Only the local variable holds the form, so nothing here tracks or closes it later.
        fm.Show()
    End Sub

    Private Sub btn导入txt_Click(ByVal sender As Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        On Error Resume Next
        Dim fm As New 导入文本
        fm.Show()
    End Sub

    Private Sub btn添加前后缀_Click(ByVal sender As Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        On Error Resume Next
        Dim fm As New Z前后缀
        fm.Show()
    End Sub

    Private Sub btn判断合并_Click(ByVal sender As Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        On Error Resume Next
        Dim fm As New 隔行删除行
        fm.Show()
    End Sub

    Private Sub btn隔行删除_Click(ByVal sender As Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        On Error Resume Next
        Dim fm As New Z前后缀
        fm.Show()
    End Sub

    Private Sub btn获取目录_Click(ByVal sender As Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        On Error Resume Next
        Dim fm As New 目录文件路径
        fm.Show()
    End Sub

    Private Sub Button4_Click(ByVal sender As Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        On Error Resume Next
        Dim fm As New 小计年月
        fm.Show()
    End Sub
End Class
