''' <summary>
''' Sets the font name, size, an exact line spacing and a first-line indent on the whole active
''' document from four typed values.
''' </summary>
Public Class 文档排版
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        If Text1.Text = "" Then
            MsgBox("请输入字体！")
        ElseIf 是数字(Text2.Text, Text3.Text, Text4.Text) Then
            With Globals.ThisAddIn.Application.ActiveDocument.Content
                .Font.Name = Text1.Text
                .Font.Size = Text2.Text
                ' 4 = wdLineSpaceExactly
                .ParagraphFormat.LineSpacingRule = 4
                ' With the exact rule, LineSpacing is a fixed height in points.
                .ParagraphFormat.LineSpacing = Text3.Text
                ' Counted in characters, so 2 indents each first line by two characters.
                .ParagraphFormat.CharacterUnitFirstLineIndent = Text4.Text
            End With
            Me.Close()
        End If
    End Sub
End Class
