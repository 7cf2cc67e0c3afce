''' <summary>
''' The navigation pane's side and whether it lists sheets, saved through Ribbon1.保存导航设置.
''' </summary>
Public Class 综合设置

    ''' <summary>Shows the side chosen before, or else the one saved in the registry.</summary>
    Private Sub 综合设置_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error Resume Next
        Dim 位置 As String = gRmXDc1CmLCBuD4rdh.QZHpoNLbr2KlVpkVIj.PaneSide
        If 位置 = "" Then 位置 = My.Computer.Registry.CurrentUser.OpenSubKey("Software\HBGK88Area\").GetValue("session", "")
        右侧.Checked = 位置 Like "*'右侧'"
        左侧.Checked = Not 右侧.Checked
        显示工作表.Checked = gRmXDc1CmLCBuD4rdh.QZHpoNLbr2KlVpkVIj.ListSheets = "True"
    End Sub

    Private Sub 确定_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 确定.Click
        On Error Resume Next
        gRmXDc1CmLCBuD4rdh.QZHpoNLbr2KlVpkVIj.PaneSide = If(右侧.Checked, "'右侧'", "'左侧'")
        gRmXDc1CmLCBuD4rdh.QZHpoNLbr2KlVpkVIj.ListSheets = If(显示工作表.Checked, "True", "False")
        Globals.Ribbons.Ribbon1.保存导航设置()
        Me.Close()
    End Sub

    Private Sub 退出_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 退出.Click
        Me.Close()
    End Sub
End Class
