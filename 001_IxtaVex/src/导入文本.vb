''' <summary>Reads a chosen text file from the active cell on, splitting the lines by the chosen or typed delimiter.</summary>
Public Class 导入文本
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' A list choice maps by its index to tab, comma, semicolon or space; with nothing
        ' selected, the typed text is the delimiter.
        Dim k = ComboBox1.SelectedIndex, s = If(k < 0, ComboBox1.Text, Choose(k + 1, vbTab, ",", ";", " "))
        If s = "" Then MsgBox("请选择分隔符", MsgBoxStyle.Exclamation, "提示") : Exit Sub
        Dim f = Globals.ThisAddIn.Application.GetOpenFilename("文本文件,*.txt;*.csv,任意文件,*.*", , "选择文本文件")
        If TypeOf f Is Boolean Then MsgBox("未选择文件", MsgBoxStyle.Exclamation, "提示") : Exit Sub
        Dim c = Globals.ThisAddIn.Application.ActiveCell, r = 0
        ' Lines are read with the system's default ANSI code page.
        For Each l In IO.File.ReadAllLines(f, System.Text.Encoding.Default)
            Dim a = Split(l, s)
            For j = 0 To UBound(a)
                ' Each piece is written as a formula, so text starting with = is evaluated; line r
                ' goes r rows below the active cell, and piece j goes j columns to the right.
                c.Offset(r, j).Formula = a(j)
            Next
            r += 1
        Next
        Me.Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub
End Class
