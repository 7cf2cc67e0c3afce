''' <summary>Fewer than two files were chosen: 是 sets mgtc = "Y" (choose again), 否 or closing leaves it "N".</summary>
Public Class FrmMsg
    Private Sub FrmMsg_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        mgtc = "N"
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        mgtc = "Y"
        Me.Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub
End Class
