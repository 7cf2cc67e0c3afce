''' <summary>
''' Sets a chosen image file as the fill of a new comment on the active cell, replacing any comment
''' already there.
''' </summary>
Public Class 图片批注
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        On Error Resume Next
        Dim p = Globals.ThisAddIn.Application.GetOpenFilename("图片文件,*.jpg;*.jpeg;*.png;*.bmp;*.gif", , "选择图片")
        ' GetOpenFilename returns False on cancel, so a Boolean means no file was chosen.
        If TypeOf p Is Boolean Then Exit Sub
        With Globals.ThisAddIn.Application.ActiveCell
            .ClearComments()
            .AddComment("")
            ' Err is cleared here so that only a failing UserPicture is caught; in that case the
            ' empty comment is removed again.
            Err.Clear()
            .Comment.Shape.Fill.UserPicture(p)
            If Err.Number <> 0 Then .ClearComments() : MsgBox("所选文件不是图片！") : Exit Sub
        End With
        Me.Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub
End Class
