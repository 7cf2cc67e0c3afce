''' <summary>
''' What the row and block windows share: the selection they work on, the counts typed, the
''' 小计 rows, the sample sheet and the sums of merged areas.
''' </summary>
Friend Module 行块

    ''' <summary>The selection within the used range; Nothing, after a message, when that is one cell or none.</summary>
    Friend Function 选区() As Object
        Dim app = Globals.ThisAddIn.Application
        Dim r = app.Intersect(app.Selection, app.ActiveSheet.UsedRange)
        If r Is Nothing OrElse r.Count < 2 Then
            MsgBox("请先选择要处理的区域（多个单元格）", MsgBoxStyle.Exclamation, "提示")
            Return Nothing
        End If
        Return r
    End Function

    ''' <summary>A typed whole number from 1 up; 0, after a message, for anything else.</summary>
    Friend Function 数(t As String) As Integer
        If IsNumeric(t) AndAlso Val(t) >= 1 AndAlso Val(t) <= 1048576 AndAlso Val(t) = Int(Val(t)) Then Return CInt(Val(t))
        MsgBox("请输入大于0的整数", MsgBoxStyle.Exclamation, "提示")
        Return 0
    End Function

    ''' <summary>A sample size: a whole number from 1 up to the number of rows of r.</summary>
    Friend Function 样本数(r As Object, t As String) As Integer
        Dim n = 数(t)
        If n <= r.Rows.Count Then Return n
        MsgBox("数量不能大于选中的行数", MsgBoxStyle.Exclamation, "提示")
        Return 0
    End Function

    ''' <summary>The texts of a row's cells joined by tabs.</summary>
    Friend Function 行文(row As Object) As String
        Dim s = ""
        For Each c In row.Cells
            s &= c.Text & vbTab
        Next
        Return s
    End Function

    ''' <summary>Inserts before row at of r a row 标签 with, for each later column holding numbers in rows a to b, their sum.</summary>
    Friend Sub 小计行(r As Object, a As Integer, b As Integer, at As Integer, 标签 As String)
        r.Rows(at).EntireRow.Insert()
        r.Cells(at, 1).Value = 标签
        For j As Integer = 2 To r.Columns.Count
            Dim s As Double = 0, n = 0
            For i = a To b
                Dim v = r.Cells(i, j).Value
                If TypeOf v Is Double Then s += v : n += 1
            Next
            If n > 0 Then r.Cells(at, j).Value = s
        Next
    End Sub

    ''' <summary>A 小计 row after each group of equal first-column texts (or year-months of dates); bottom up, so the rows above stay.</summary>
    Friend Sub 分组小计(r As Object, 年月 As Boolean)
        Dim e As Integer = r.Rows.Count
        For i As Integer = e To 1 Step -1
            If i = 1 OrElse 键(r.Cells(i - 1, 1), 年月) <> 键(r.Cells(i, 1), 年月) Then
                小计行(r, i, e, e + 1, "小计")
                e = i - 1
            End If
        Next
    End Sub

    Private Function 键(c As Object, 年月 As Boolean) As String
        If 年月 AndAlso IsDate(c.Value) Then Return Format(CDate(c.Value), "yyyy-MM")
        Return c.Text
    End Function

    ''' <summary>Copies rows idx of r, in order, to a new sheet after r's.</summary>
    Friend Sub 抽样(r As Object, idx As List(Of Integer))
        Dim sh = Globals.ThisAddIn.Application.ActiveWorkbook.Sheets.Add(After:=r.Worksheet)
        For k = 0 To idx.Count - 1
            sh.Cells(k + 1, 1).Resize(1, r.Columns.Count).Value = r.Rows(idx(k)).Value
        Next
    End Sub

    ''' <summary>Into each merged area of r's first column, the sum (or count) of the next column's cells in its rows.</summary>
    Friend Sub 合并统计(r As Object, 计数 As Boolean)
        Dim i = 1
        Do While i <= r.Rows.Count
            Dim a = r.Cells(i, 1).MergeArea
            If a.MergeCells Then
                Dim s As Double = 0
                For k As Integer = 1 To a.Rows.Count
                    Dim c = a.Cells(k, a.Columns.Count + 1)
                    If 计数 And c.Text <> "" Then s += 1
                    If Not 计数 And TypeOf c.Value Is Double Then s += c.Value
                Next
                a.Cells(1, 1).Value = s
            End If
            i = a.Row + a.Rows.Count - r.Row + 1
        Loop
    End Sub

End Module
