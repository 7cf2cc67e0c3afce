''' <summary>
''' Replaces eight English punctuation marks with Chinese ones across the whole document, or the
''' reverse.
''' </summary>
Public Class 中英标点
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Dim zh = "，；：？！（）。", en = ",;:?!().", c = RadioButton1.Checked
        If Not c And Not RadioButton2.Checked Then
            MsgBox("请选择转换方向！")
            Exit Sub
        End If
        ' To Chinese, a full stop between digits (3.14) stays: a regular expression (wildcards).
        For i = 1 To 8
            ' i pairs the characters of both strings, so i = 1 pairs , with ，; the final 2
            ' replaces every match.
            Globals.ThisAddIn.Application.ActiveDocument.Content.Find.Execute(If(c, If(i = 8, "\.(?!\d)", Mid(en, i, 1)), Mid(zh, i, 1)), , , c And i = 8, , , , , , Mid(If(c, zh, en), i, 1), 2)
        Next
        Me.Close()
    End Sub
End Class
