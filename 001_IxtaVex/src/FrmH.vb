''' <summary>
''' Asks to confirm the action named in PendingAction; 确定 copies it into EHlhKTfQgs, anything
''' else leaves EHlhKTfQgs empty.
''' </summary>
Public Class FrmH

    Private Sub FrmH_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        gRmXDc1CmLCBuD4rdh.QZHpoNLbr2KlVpkVIj.EHlhKTfQgs = ""
        Label1.Text = "确定要" & gRmXDc1CmLCBuD4rdh.QZHpoNLbr2KlVpkVIj.PendingAction & "吗？"
    End Sub

    Private Sub 确定_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 确定.Click
        gRmXDc1CmLCBuD4rdh.QZHpoNLbr2KlVpkVIj.EHlhKTfQgs = gRmXDc1CmLCBuD4rdh.QZHpoNLbr2KlVpkVIj.PendingAction
        Me.Close()
    End Sub

    Private Sub 退出_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 退出.Click
        Me.Close()
    End Sub
End Class
