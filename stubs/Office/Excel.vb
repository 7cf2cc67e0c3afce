' Stand-in for Excel (Microsoft.Office.Interop.Excel): in-memory workbooks, sheets and cells
' with only the members that the add-ins call. No formula engine: a formula is kept as written and
' reads as the result that the host works out for it (Application.FormulaResults), where it can.
' Workbooks are saved to and opened from a plain text file of this stand-in's own:
' a line "[sheet name]" starts a sheet, then one line "A1<Tab>content" per filled cell
' and one line "图片<Tab>image file" per picture.

Namespace Interop.Excel

    Public Enum XlBuiltInDialog
        xlDialogFunctionWizard = 450
        xlDialogOpen = 1
        xlDialogSaveAs = 5
    End Enum

    Public Enum XlReferenceStyle
        xlA1 = 1
        xlR1C1 = -4150
    End Enum

    Public Enum XlCellType
        xlCellTypeVisible = 12
    End Enum

    ''' <summary>One cell's content and format.</summary>
    Public Class Cell
        Public Value As Object
        Public Formula As String
        Public NumberFormat As String = "General"
        ''' <summary>Fill colour as Excel's BGR number; white when never set.</summary>
        Public InteriorColor As Double = 16777215
    End Class

    Public Class Interior
        Private ReadOnly _range As Range
        Public Sub New(range As Range)
            _range = range
        End Sub
        ''' <summary>
        ''' Only the first cell's colour is read, where Excel gives Null for a block of mixed
        ''' colours. On a block of more than 100000 cells the setter colours only cells already
        ''' stored, while Excel colours every cell.
        ''' </summary>
        Public Property Color As Object
            Get
                Dim c = _range.Worksheet.GetCell(_range.Row, _range.Column)
                Return If(c Is Nothing, 16777215.0, c.InteriorColor)
            End Get
            Set(value As Object)
                _range.ForEachCell(Sub(c) c.InteriorColor = CDbl(value))
            End Set
        End Property
    End Class

    Public Class Application
        Private ReadOnly _workbooks As Workbooks
        Private ReadOnly _addIns As New AddIns()

        Public Sub New()
            _workbooks = New Workbooks(Me)
        End Sub

        Public Property Caption As String = "Excel"
        ''' <summary>
        ''' Fixed at "16.0" whatever is installed, unlike Excel, which reports its own version.
        ''' </summary>
        Public Property Version As String = "16.0"
        Public Property DisplayAlerts As Boolean = True
        Public Property ScreenUpdating As Boolean = True
        Public Property Visible As Boolean = True
        Public Property ActiveWorkbook As Workbook

        ''' <summary>Ends this Excel: its workbooks close without saving.</summary>
        Public Sub Quit()
            For Each wb In _workbooks.Cast(Of Workbook)().ToList()
                wb.Close(False)
            Next
        End Sub

        ''' <summary>Raised when the host must redraw: a cell, the sheet or the workbook changed.</summary>
        Public Event Changed As EventHandler

        Public Sub RaiseChanged()
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub

        Public ReadOnly Property Workbooks As Workbooks
            Get
                Return _workbooks
            End Get
        End Property

        Public ReadOnly Property AddIns As AddIns
            Get
                Return _addIns
            End Get
        End Property

        ''' <summary>Object, as in Excel: members the sheet lacks fail when called.</summary>
        Public ReadOnly Property ActiveSheet As Object
            Get
                Return Sheet
            End Get
        End Property

        Friend ReadOnly Property Sheet As Worksheet
            Get
                If ActiveWorkbook Is Nothing Then Return Nothing
                Return ActiveWorkbook.ActiveSheet
            End Get
        End Property

        Public ReadOnly Property Selection As Object
            Get
                If Sheet Is Nothing Then Return Nothing
                Return Sheet.SelectionRange
            End Get
        End Property

        Public ReadOnly Property ActiveCell As Range
            Get
                If Sheet Is Nothing Then Return Nothing
                Return Sheet.ActiveCellRange
            End Get
        End Property

        Public ReadOnly Property Cells As Range
            Get
                Return Sheet.Cells
            End Get
        End Property

        Public ReadOnly Property Range(Cell1 As Object, Optional Cell2 As Object = Nothing) As Range
            Get
                Return SheetOf(Cell1).Range(Cell1, Cell2)
            End Get
        End Property

        ''' <summary>
        ''' Only two ranges are taken, where Excel accepts up to thirty. Ranges on different sheets
        ''' give Nothing here, where Excel raises a run-time error.
        ''' </summary>
        Public Function Intersect(Arg1 As Range, Arg2 As Range) As Range
            If Arg1 Is Nothing OrElse Arg2 Is Nothing OrElse Arg1.Worksheet IsNot Arg2.Worksheet Then Return Nothing
            Dim r1 = Math.Max(Arg1.Row, Arg2.Row), c1 = Math.Max(Arg1.Column, Arg2.Column)
            Dim r2 = Math.Min(Arg1.LastRow, Arg2.LastRow), c2 = Math.Min(Arg1.LastColumn, Arg2.LastColumn)
            If r1 > r2 OrElse c1 > c2 Then Return Nothing
            Return New Range(Arg1.Worksheet, r1, c1, r2, c2)
        End Function

        Public ReadOnly Property Dialogs(Index As XlBuiltInDialog) As Dialog
            Get
                Return New Dialog(Me, Index)
            End Get
        End Property

        ''' <summary>Starts a workbook for the host when none is open.</summary>
        Public Function EnsureWorkbook() As Workbook
            If ActiveWorkbook Is Nothing Then Workbooks.Add()
            Return ActiveWorkbook
        End Function
    End Class

    ''' <summary>A built-in dialog; only the function wizard is drawn (FunctionWizard).</summary>
    Public Class Dialog
        Private ReadOnly _app As Application
        Private ReadOnly _kind As XlBuiltInDialog
        Public Sub New(app As Application, kind As XlBuiltInDialog)
            _app = app
            _kind = kind
        End Sub
        ''' <summary>
        ''' Dialogs other than the function wizard return False at once without showing anything, as
        ''' if cancelled, and args is ignored. Excel shows each of them.
        ''' </summary>
        Public Function Show(ParamArray args() As Object) As Boolean
            If _kind = XlBuiltInDialog.xlDialogFunctionWizard Then Return FunctionWizard.ShowFor(_app.ActiveCell)
            Return False
        End Function
    End Class

    Public Class AddIn
        Public Property Name As String
        Public Property FullName As String
        Public Property Installed As Boolean
    End Class

    Public Class AddIns
        Implements IEnumerable
        Private ReadOnly _items As New List(Of AddIn)
        ''' <summary>
        ''' No file is checked, so a path that does not exist is still added, where Excel raises an
        ''' error. CopyFile is ignored.
        ''' </summary>
        Public Function Add(Filename As String, Optional CopyFile As Object = Nothing) As AddIn
            Dim found = _items.Find(Function(a) a.FullName = Filename)
            If found Is Nothing Then
                found = New AddIn With {.FullName = Filename, .Name = Path.GetFileName(Filename.Replace("\", "/"))}
                _items.Add(found)
            End If
            Return found
        End Function
        Public ReadOnly Property Count As Integer
            Get
                Return _items.Count
            End Get
        End Property
        Default Public ReadOnly Property Item(Index As Object) As AddIn
            Get
                If TypeOf Index Is String Then Return _items.Find(Function(a) a.Name = CStr(Index))
                Return _items(CInt(Index) - 1)
            End Get
        End Property
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _items.GetEnumerator()
        End Function
    End Class

    Public Class Workbooks
        Implements IEnumerable
        Private ReadOnly _app As Application
        Private ReadOnly _items As New List(Of Workbook)
        Public Sub New(app As Application)
            _app = app
        End Sub
        Public ReadOnly Property Application As Application
            Get
                Return _app
            End Get
        End Property
        Public ReadOnly Property Count As Integer
            Get
                Return _items.Count
            End Get
        End Property
        Default Public ReadOnly Property Item(Index As Object) As Workbook
            Get
                ' A name that matches no open workbook gives Nothing here, where Excel raises a
                ' subscript-out-of-range error.
                If TypeOf Index Is String Then Return _items.Find(Function(w) String.Equals(w.Name, CStr(Index), StringComparison.OrdinalIgnoreCase))
                Return _items(CInt(Index) - 1)
            End Get
        End Property
        Public Function Add(Optional Template As Object = Nothing) As Workbook
            Dim wb As New Workbook(_app, "工作簿" & (_items.Count + 1))
            wb.Worksheets.Add()
            Attach(wb)
            Return wb
        End Function
        ''' <summary>Opens a workbook saved in this stand-in's text format.</summary>
        Public Function Open(Filename As String, ParamArray rest() As Object) As Workbook
            Dim full = Path.GetFullPath(HostPath.ToLocal(Filename))
            If Not File.Exists(full) Then Throw New FileNotFoundException("找不到文件", Filename)
            If File.ReadAllBytes(full).Contains(0) Then Throw New InvalidDataException("不是工作簿: " & Filename)
            Dim wb As New Workbook(_app, Path.GetFileName(full)) With {.FullName = HostPath.ToHost(full)}
            Dim sheet As Worksheet = Nothing
            For Each line In File.ReadAllLines(full)
                If line.StartsWith("[") AndAlso line.EndsWith("]") Then
                    sheet = wb.Worksheets.Add(After:=wb.Worksheets.Last)
                    sheet.Name = line.Substring(1, line.Length - 2)
                ElseIf sheet IsNot Nothing AndAlso line.StartsWith("图片" & vbTab) Then
                    sheet.Shapes.AddPicture(line.Substring(3), False, True, 0, 0, 100, 100)
                ElseIf sheet IsNot Nothing AndAlso line.Contains(vbTab) Then
                    Dim tab = line.IndexOf(vbTab)
                    sheet.Range(line.Substring(0, tab)).Formula = line.Substring(tab + 1).Replace("\n", vbLf)
                End If
            Next
            If wb.Worksheets.Count = 0 Then wb.Worksheets.Add()
            wb.Worksheets(1).Activate()
            wb.Saved = True
            Attach(wb)
            Return wb
        End Function
        Friend Sub Attach(wb As Workbook)
            _items.Add(wb)
            wb.Activate()
        End Sub
        Friend Sub Remove(wb As Workbook)
            _items.Remove(wb)
            If _app.ActiveWorkbook Is wb Then _app.ActiveWorkbook = If(_items.Count > 0, _items(_items.Count - 1), Nothing)
            _app.RaiseChanged()
        End Sub
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _items.ToList().GetEnumerator()
        End Function
    End Class

    Partial Public Class Workbook
        Private ReadOnly _app As Application
        Private ReadOnly _sheets As Sheets
        Public Sub New(app As Application, name As String)
            _app = app
            Me.Name = name
            _sheets = New Sheets(Me)
        End Sub
        Public Property Name As String
        Public Property FullName As String
        Public Property Saved As Boolean
        Public Property ActiveSheet As Worksheet
        Public ReadOnly Property Application As Application
            Get
                Return _app
            End Get
        End Property
        Public ReadOnly Property Path As String
            Get
                If String.IsNullOrEmpty(FullName) Then Return ""
                Return FullName.Substring(0, Math.Max(0, FullName.LastIndexOf("\"c)))
            End Get
        End Property
        Public ReadOnly Property Worksheets As Sheets
            Get
                Return _sheets
            End Get
        End Property
        Public ReadOnly Property Sheets As Sheets
            Get
                Return _sheets
            End Get
        End Property
        Public Sub Activate()
            _app.ActiveWorkbook = Me
            _app.RaiseChanged()
        End Sub
        Public Sub Save()
            ' A workbook that was never saved throws here, where Excel saves it under its current
            ' name in the default folder.
            If String.IsNullOrEmpty(FullName) Then Throw New IOException("工作簿尚未保存过")
            SaveAs(FullName)
        End Sub
        Public Sub SaveAs(Filename As Object, ParamArray rest() As Object)
            Dim full = System.IO.Path.GetFullPath(HostPath.ToLocal(CStr(Filename)))
            Using w As New StreamWriter(full, False, New System.Text.UTF8Encoding(False))
                For Each sh As Worksheet In _sheets
                    w.WriteLine("[" & sh.Name & "]")
                    For Each kv In sh.CellMap.OrderBy(Function(k) k.Key)
                        Dim text = If(kv.Value.Formula, Convert.ToString(kv.Value.Value))
                        Dim typed As New Cell
                        Range.Typed(typed, text)
                        ' Text that would be read back as a number or a formula keeps its '.
                        If kv.Value.Formula Is Nothing AndAlso TypeOf kv.Value.Value Is String AndAlso Not TypeOf typed.Value Is String Then text = "'" & text
                        If text <> "" Then w.WriteLine(Range.ColumnName(CInt(kv.Key Mod Worksheet.ColumnLimit)) & (kv.Key \ Worksheet.ColumnLimit) & vbTab & text.Replace(vbLf, "\n"))
                    Next
                    For Each p As Shape In sh.Shapes
                        w.WriteLine("图片" & vbTab & p.File)
                    Next
                Next
            End Using
            FullName = HostPath.ToHost(full)
            Name = System.IO.Path.GetFileName(full)
            Saved = True
        End Sub
        ''' <summary>
        ''' With SaveChanges omitted the workbook closes unsaved here, where Excel asks the user
        ''' when there are unsaved changes and alerts are on. Filename and RouteWorkbook are
        ''' ignored.
        ''' </summary>
        Public Sub Close(Optional SaveChanges As Object = Nothing, Optional Filename As Object = Nothing, Optional RouteWorkbook As Object = Nothing)
            If SaveChanges IsNot Nothing AndAlso CBool(SaveChanges) Then Save()
            _app.Workbooks.Remove(Me)
        End Sub
    End Class

    Public Class Sheets
        Implements IEnumerable
        Private ReadOnly _book As Workbook
        Private ReadOnly _items As New List(Of Worksheet)
        Public Sub New(book As Workbook)
            _book = book
        End Sub
        Public ReadOnly Property Parent As Workbook
            Get
                Return _book
            End Get
        End Property
        Public ReadOnly Property Count As Integer
            Get
                Return _items.Count
            End Get
        End Property
        Friend ReadOnly Property Last As Worksheet
            Get
                Return If(_items.Count = 0, Nothing, _items(_items.Count - 1))
            End Get
        End Property
        Default Public ReadOnly Property Item(Index As Object) As Worksheet
            Get
                If TypeOf Index Is String Then
                    Dim found = _items.Find(Function(s) String.Equals(s.Name, CStr(Index), StringComparison.OrdinalIgnoreCase))
                    ' A missing name throws ArgumentException here, where Excel raises a COM
                    ' subscript-out-of-range error.
                    If found Is Nothing Then Throw New ArgumentException("下标越界")
                    Return found
                End If
                Return _items(CInt(Index) - 1)
            End Get
        End Property
        Friend Function IndexOf(sheet As Worksheet) As Integer
            Return _items.IndexOf(sheet) + 1
        End Function
        ''' <summary>
        ''' Count and Type are ignored, so exactly one worksheet is added, where Excel adds Count
        ''' sheets of the given type.
        ''' </summary>
        Public Function Add(Optional Before As Object = Nothing, Optional After As Object = Nothing, Optional Count As Object = Nothing, Optional Type As Object = Nothing) As Worksheet
            Dim n = 1
            Do While _items.Exists(Function(s) s.Name = "Sheet" & n)
                n += 1
            Loop
            Dim sheet As New Worksheet(_book, "Sheet" & n)
            Dim at = _items.Count
            If Before IsNot Nothing Then at = _items.IndexOf(CType(Before, Worksheet))
            If After IsNot Nothing Then at = _items.IndexOf(CType(After, Worksheet)) + 1
            If Before Is Nothing AndAlso After Is Nothing AndAlso _book.ActiveSheet IsNot Nothing Then at = _items.IndexOf(_book.ActiveSheet)
            _items.Insert(Math.Max(0, at), sheet)
            sheet.Activate()
            Return sheet
        End Function
        Friend Sub Remove(sheet As Worksheet)
            _items.Remove(sheet)
            If _book.ActiveSheet Is sheet AndAlso _items.Count > 0 Then _items(0).Activate()
        End Sub
        Friend Sub Move(sheet As Worksheet, at As Integer)
            _items.Remove(sheet)
            _items.Insert(Math.Min(Math.Max(0, at), _items.Count), sheet)
            _book.Application.RaiseChanged()
        End Sub
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _items.ToList().GetEnumerator()
        End Function
    End Class

    Partial Public Class Worksheet
        Friend Const ColumnLimit As Long = 16384
        Private ReadOnly _book As Workbook
        Friend ReadOnly CellMap As New Dictionary(Of Long, Cell)
        Friend SelectionRange As Range
        Friend ActiveCellRange As Range

        Public Sub New(book As Workbook, name As String)
            _book = book
            Me.Name = name
            SelectionRange = New Range(Me, 1, 1, 1, 1)
            ActiveCellRange = SelectionRange
        End Sub
        Public Property Visible As Integer = -1
        Public ReadOnly Property Parent As Workbook
            Get
                Return _book
            End Get
        End Property
        Public ReadOnly Property Application As Application
            Get
                Return _book.Application
            End Get
        End Property
        Public ReadOnly Property Index As Integer
            Get
                Return _book.Worksheets.IndexOf(Me)
            End Get
        End Property
        Friend Function GetCell(row As Integer, col As Integer, Optional create As Boolean = False) As Cell
            Dim key = row * ColumnLimit + col
            Dim c As Cell = Nothing
            If Not CellMap.TryGetValue(key, c) AndAlso create Then
                c = New Cell()
                CellMap(key) = c
            End If
            Return c
        End Function
        Public ReadOnly Property Cells As Range
            Get
                Return New Range(Me, 1, 1, 1048576, CInt(ColumnLimit))
            End Get
        End Property
        Public ReadOnly Property Range(Cell1 As Object, Optional Cell2 As Object = Nothing) As Range
            Get
                Dim r As Range = If(TypeOf Cell1 Is Range, CType(Cell1, Range), Interop.Excel.Range.Parse(Me, CStr(Cell1)))
                If Cell2 Is Nothing Then Return r
                Dim r2 As Range = If(TypeOf Cell2 Is Range, CType(Cell2, Range), Interop.Excel.Range.Parse(Me, CStr(Cell2)))
                Return New Range(Me, Math.Min(r.Row, r2.Row), Math.Min(r.Column, r2.Column), Math.Max(r.LastRow, r2.LastRow), Math.Max(r.LastColumn, r2.LastColumn))
            End Get
        End Property
        ''' <summary>From A1 to the last filled or merged cell, as Excel's used range starts at the first one.</summary>
        Public ReadOnly Property UsedRange As Range
            Get
                Dim used = CellMap.Where(Function(k) k.Value.Value IsNot Nothing OrElse k.Value.Formula IsNot Nothing).Select(Function(k) k.Key).ToList()
                used.AddRange(Merged.SelectMany(Function(m) {m.Row * ColumnLimit + m.Column, m.LastRow * ColumnLimit + m.LastColumn}))
                If used.Count = 0 Then Return New Range(Me, 1, 1, 1, 1)
                Dim r1 = used.Min(Function(k) k \ ColumnLimit), r2 = used.Max(Function(k) k \ ColumnLimit)
                Dim c1 = used.Min(Function(k) k Mod ColumnLimit), c2 = used.Max(Function(k) k Mod ColumnLimit)
                Return New Range(Me, CInt(r1), CInt(c1), CInt(r2), CInt(c2))
            End Get
        End Property
        Public ReadOnly Property Rows As Range
            Get
                Return Cells.Rows
            End Get
        End Property
        Public ReadOnly Property Columns As Range
            Get
                Return Cells.Columns
            End Get
        End Property
        Public ReadOnly Property Columns(Index As Object) As Range
            Get
                If TypeOf Index Is String Then Return Range(CStr(Index)).EntireColumn
                Return Cells.Columns(Index)
            End Get
        End Property
        Public Sub Activate()
            _book.ActiveSheet = Me
            _book.Activate()
        End Sub
        ''' <summary>
        ''' Replace is ignored and only this sheet becomes active. In Excel, Replace:=False adds the
        ''' sheet to the group of selected sheets.
        ''' </summary>
        Public Sub [Select](Optional Replace As Object = Nothing)
            Activate()
        End Sub
        Public Sub Delete()
            If _book.Worksheets.Count = 1 Then Throw New System.Runtime.InteropServices.COMException("工作簿至少含有一张工作表")
            _book.Worksheets.Remove(Me)
            _book.Application.RaiseChanged()
        End Sub
    End Class

    Partial Public Class Range
        Implements IEnumerable
        Private ReadOnly _sheet As Worksheet
        Public ReadOnly Row As Integer, Column As Integer
        Friend ReadOnly LastRow As Integer, LastColumn As Integer

        ''' <summary>"c" counts cells, "r" rows and "k" columns, as Range.Rows and Range.Columns do.</summary>
        Friend ReadOnly Mode As Char

        Public Sub New(sheet As Worksheet, row1 As Integer, col1 As Integer, row2 As Integer, col2 As Integer, Optional mode As Char = "c"c)
            _sheet = sheet
            Row = row1 : Column = col1 : LastRow = row2 : LastColumn = col2
            Me.Mode = mode
        End Sub

        Public Shared Function ColumnName(col As Integer) As String
            Dim s = ""
            Do While col > 0
                s = Chr(65 + (col - 1) Mod 26) & s
                col = (col - 1) \ 26
            Loop
            Return s
        End Function

        ''' <summary>Reads an A1 reference ("B2", "$A$1:C3", "A:A", "2:2").</summary>
        Public Shared Function Parse(sheet As Worksheet, address As String) As Range
            Dim a = address.Replace("$", "").ToUpperInvariant()
            If a.Contains("!") Then a = a.Substring(a.LastIndexOf("!") + 1)
            Dim parts = a.Split(":"c)
            Dim p1 = ParseCell(parts(0)), p2 = ParseCell(parts(parts.Length - 1))
            Dim r1 = If(p1.Item1 = 0, 1, p1.Item1), c1 = If(p1.Item2 = 0, 1, p1.Item2)
            Dim r2 = If(p2.Item1 = 0, 1048576, p2.Item1), c2 = If(p2.Item2 = 0, CInt(Worksheet.ColumnLimit), p2.Item2)
            Return New Range(sheet, r1, c1, r2, c2)
        End Function

        Private Shared Function ParseCell(s As String) As Tuple(Of Integer, Integer)
            Dim col = 0, i = 0
            Do While i < s.Length AndAlso Char.IsLetter(s(i))
                col = col * 26 + (AscW(s(i)) - 64)
                i += 1
            Loop
            If i = 0 AndAlso s.Length = 0 Then Throw New ArgumentException("引用无效")
            Dim rowText = s.Substring(i)
            If rowText <> "" AndAlso Not IsNumeric(rowText) Then Throw New ArgumentException("引用无效: " & s)
            Return Tuple.Create(If(rowText = "", 0, CInt(rowText)), col)
        End Function

        Public ReadOnly Property Worksheet As Worksheet
            Get
                Return _sheet
            End Get
        End Property
        Public ReadOnly Property Parent As Worksheet
            Get
                Return _sheet
            End Get
        End Property
        Public ReadOnly Property Application As Application
            Get
                Return _sheet.Application
            End Get
        End Property
        Public ReadOnly Property Count As Integer
            Get
                If Mode = "r"c Then Return LastRow - Row + 1
                If Mode = "k"c Then Return LastColumn - Column + 1
                Return CellCount
            End Get
        End Property
        Friend ReadOnly Property CellCount As Long
            Get
                Return CLng(LastRow - Row + 1) * (LastColumn - Column + 1)
            End Get
        End Property
        Public ReadOnly Property Rows As Range
            Get
                Return New Range(_sheet, Row, Column, LastRow, LastColumn, "r"c)
            End Get
        End Property
        Public ReadOnly Property Columns As Range
            Get
                Return New Range(_sheet, Row, Column, LastRow, LastColumn, "k"c)
            End Get
        End Property
        Public ReadOnly Property Cells As Range
            Get
                Return New Range(_sheet, Row, Column, LastRow, LastColumn)
            End Get
        End Property
        ''' <summary>Cells(row, column) relative to the first cell; Cells(n) counts across the rows.</summary>
        Default Public ReadOnly Property Item(RowIndex As Object, Optional ColumnIndex As Object = Nothing) As Range
            Get
                Dim r As Integer, c As Integer
                If ColumnIndex Is Nothing AndAlso Mode = "r"c Then
                    r = Row + CInt(RowIndex) - 1
                    Return New Range(_sheet, r, Column, r, LastColumn)
                ElseIf ColumnIndex Is Nothing AndAlso Mode = "k"c Then
                    c = Column + CInt(RowIndex) - 1
                    Return New Range(_sheet, Row, c, LastRow, c)
                ElseIf ColumnIndex Is Nothing Then
                    Dim width = LastColumn - Column + 1
                    Dim n = CInt(RowIndex) - 1
                    r = Row + n \ width : c = Column + n Mod width
                Else
                    r = Row + CInt(RowIndex) - 1
                    c = If(TypeOf ColumnIndex Is String, ParseCell(CStr(ColumnIndex)).Item2, Column + CInt(ColumnIndex) - 1)
                End If
                Return New Range(_sheet, r, c, r, c)
            End Get
        End Property
        Public Function Offset(Optional RowOffset As Integer = 0, Optional ColumnOffset As Integer = 0) As Range
            Return New Range(_sheet, Row + RowOffset, Column + ColumnOffset, LastRow + RowOffset, LastColumn + ColumnOffset)
        End Function
        Public Function Resize(Optional RowSize As Object = Nothing, Optional ColumnSize As Object = Nothing) As Range
            Dim h = If(RowSize Is Nothing, LastRow - Row + 1, CInt(RowSize)), w = If(ColumnSize Is Nothing, LastColumn - Column + 1, CInt(ColumnSize))
            Return New Range(_sheet, Row, Column, Row + h - 1, Column + w - 1)
        End Function

        ''' <summary>
        ''' ReferenceStyle is ignored, so xlR1C1 still gives an A1 address. A whole column gives
        ''' "$B:$B" as in Excel, but a whole row gives "$A$2:$XFD$2" where Excel gives "$2:$2".
        ''' </summary>
        Public Function Address(Optional RowAbsolute As Boolean = True, Optional ColumnAbsolute As Boolean = True, Optional ReferenceStyle As XlReferenceStyle = XlReferenceStyle.xlA1, Optional External As Boolean = False) As String
            Dim cs = If(ColumnAbsolute, "$", ""), rs = If(RowAbsolute, "$", "")
            Dim a = cs & ColumnName(Column) & rs & Row
            If LastRow <> Row OrElse LastColumn <> Column Then a &= ":" & cs & ColumnName(LastColumn) & rs & LastRow
            If Row = 1 AndAlso LastRow = 1048576 Then a = cs & ColumnName(Column) & ":" & cs & ColumnName(LastColumn)
            If External Then a = "[" & _sheet.Parent.Name & "]" & _sheet.Name & "!" & a
            Return a
        End Function

        ''' <summary>The cells that hold something, in rows then columns.</summary>
        Friend Iterator Function Filled() As IEnumerable(Of Range)
            For Each key In _sheet.CellMap.Keys.OrderBy(Function(k) k).ToList()
                Dim r = CInt(key \ Worksheet.ColumnLimit), c = CInt(key Mod Worksheet.ColumnLimit)
                If VisibleOnly AndAlso IsHidden(r, c) Then Continue For
                If r >= Row AndAlso r <= LastRow AndAlso c >= Column AndAlso c <= LastColumn Then Yield New Range(_sheet, r, c, r, c)
            Next
        End Function

        Private Function First(Optional create As Boolean = False) As Cell
            Return _sheet.GetCell(Row, Column, create)
        End Function

        Public ReadOnly Property Interior As Interior
            Get
                Return New Interior(Me)
            End Get
        End Property

        Public ReadOnly Property EntireRow As Range
            Get
                Return New Range(_sheet, Row, 1, LastRow, CInt(Worksheet.ColumnLimit), "r"c)
            End Get
        End Property

        Public ReadOnly Property EntireColumn As Range
            Get
                Return New Range(_sheet, 1, Column, 1048576, LastColumn, "k"c)
            End Get
        End Property

        Friend Sub ForEachCell(action As Action(Of Cell))
            If CellCount > 100000 Then
                For Each r In Filled()
                    action(r.First(True))
                Next
            Else
                For i = Row To LastRow
                    For j = Column To LastColumn
                        action(_sheet.GetCell(i, j, True))
                    Next
                Next
            End If
            Application.RaiseChanged()
        End Sub

        ''' <summary>A single cell gives its value; a block a 1-based two-dimensional array.</summary>
        Public Property Value(Optional RangeValueDataType As Object = Nothing) As Object
            Get
                If CellCount = 1 Then
                    Return ValueAt(Row, Column)
                End If
                Dim result = Array.CreateInstance(GetType(Object), New Integer() {LastRow - Row + 1, LastColumn - Column + 1}, New Integer() {1, 1})
                For i = Row To LastRow
                    For j = Column To LastColumn
                        result.SetValue(ValueAt(i, j), i - Row + 1, j - Column + 1)
                    Next
                Next
                Return result
            End Get
            Set(v As Object)
                If TypeOf v Is Array AndAlso CType(v, Array).Rank = 2 Then
                    Dim arr = CType(v, Array)
                    ' An array smaller than the range leaves the remaining cells as they were,
                    ' where Excel fills them with #N/A. Extra array elements are dropped, as in
                    ' Excel.
                    For i = 0 To Math.Min(arr.GetLength(0), LastRow - Row + 1) - 1
                        For j = 0 To Math.Min(arr.GetLength(1), LastColumn - Column + 1) - 1
                            Dim c = _sheet.GetCell(Row + i, Column + j, True)
                            c.Value = arr.GetValue(arr.GetLowerBound(0) + i, arr.GetLowerBound(1) + j)
                            c.Formula = Nothing
                        Next
                    Next
                    Application.RaiseChanged()
                Else
                    ForEachCell(Sub(c)
                                    c.Value = v
                                    c.Formula = Nothing
                                End Sub)
                End If
            End Set
        End Property

        ''' <summary>A cell's value; a formula's result as the host works it out, or Nothing.</summary>
        Private Function ValueAt(i As Integer, j As Integer) As Object
            Dim c = _sheet.GetCell(i, j)
            If c Is Nothing Then Return Nothing
            If c.Formula Is Nothing OrElse Application.FormulaResults Is Nothing Then Return c.Value
            Return Application.FormulaResults(New Range(_sheet, i, j, i, j))
        End Function

        ''' <summary>
        ''' Returns and stores exactly what Value does, so a Date stays a Date. In Excel, Value2
        ''' gives dates and currency as Double.
        ''' </summary>
        Public Property Value2 As Object
            Get
                Return Value
            End Get
            Set(v As Object)
                Value = v
            End Set
        End Property

        ''' <summary>What a user types: "=..." is kept as a formula, a number becomes a number. As in
        ''' Excel, a formula that separates its arguments with ";" is refused.</summary>
        Public Property Formula As Object
            Get
                Dim c = First()
                If c Is Nothing Then Return ""
                Return If(c.Formula, Convert.ToString(c.Value))
            End Get
            Set(v As Object)
                Dim text = Convert.ToString(v)
                If text.StartsWith("=") AndAlso System.Text.RegularExpressions.Regex.Replace(text, """[^""]*""|\{[^}]*\}", "").Contains(";") Then
                    Throw New System.Runtime.InteropServices.COMException("公式有误", &H800A03EC)
                End If
                ForEachCell(Sub(c) Typed(c, text))
            End Set
        End Property

        ''' <summary>A formula written with R1C1 references (R3C1, RC2, R[-1]C), kept as its A1 form.</summary>
        Public WriteOnly Property FormulaR1C1 As Object
            Set(v As Object)
                ' The property is write-only here, while Excel's FormulaR1C1 can also be read.
                Formula = System.Text.RegularExpressions.Regex.Replace(Convert.ToString(v), """[^""]*""|(?<![\w.$])R(\[-?\d+\]|\d*)C(\[-?\d+\]|\d*)(?![\w(])",
                    Function(m) If(m.Value.StartsWith(""""), m.Value, Part(m.Groups(2).Value, Column, True) & Part(m.Groups(1).Value, Row, False)))
            End Set
        End Property

        ''' <summary>A row or column of an R1C1 reference in A1 form: [n] counts from here, n is
        ''' absolute ($), nothing is here.</summary>
        Private Shared Function Part(written As String, here As Integer, isColumn As Boolean) As String
            If written.StartsWith("[") Then
                here += CInt(written.Trim("["c, "]"c))
            ElseIf written <> "" Then
                Return "$" & If(isColumn, ColumnName(CInt(written)), written)
            End If
            Return If(isColumn, ColumnName(here), CStr(here))
        End Function

        ''' <summary>
        ''' Reads and writes the formula unchanged. Excel translates FormulaLocal to the user's
        ''' language and list separator, so a local formula with ";" separators is refused here.
        ''' </summary>
        Public Property FormulaLocal As Object
            Get
                Return Formula
            End Get
            Set(v As Object)
                Formula = v
            End Set
        End Property

        Friend Shared Sub Typed(c As Cell, text As String)
            If text.StartsWith("=") Then
                c.Formula = text
                c.Value = Nothing
            Else
                c.Formula = Nothing
                Dim d As Double
                If text = "" Then
                    c.Value = Nothing
                ElseIf text.StartsWith("'") Then
                    c.Value = text.Substring(1)
                ElseIf Double.TryParse(text, Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, d) Then
                    c.Value = d
                Else
                    c.Value = text
                End If
            End If
        End Sub

        Public ReadOnly Property HasFormula As Boolean
            Get
                Dim c = First()
                Return c IsNot Nothing AndAlso c.Formula IsNot Nothing
            End Get
        End Property

        ''' <summary>The text the cell shows: a formula whose result is not known shows as written.</summary>
        Public ReadOnly Property Text As Object
            Get
                Dim c = First(), v = ValueAt(Row, Column)
                If c Is Nothing Then Return ""
                If v Is Nothing Then Return If(c.Formula, "")
                If TypeOf v Is Boolean Then Return CStr(v).ToUpperInvariant()
                If c.NumberFormat <> "General" AndAlso c.NumberFormat <> "" AndAlso (IsNumeric(v) OrElse TypeOf v Is Date) Then
                    Return NumberFormats.Show(v, c.NumberFormat)
                End If
                Return Convert.ToString(v)
            End Get
        End Property

        Public Property NumberFormat As Object
            Get
                Dim c = First()
                Return If(c Is Nothing, "General", c.NumberFormat)
            End Get
            Set(v As Object)
                ForEachCell(Sub(c) c.NumberFormat = If(Convert.ToString(v) = "", "General", Convert.ToString(v)))
            End Set
        End Property

        ''' <summary>
        ''' The local name of General is fixed to the Chinese one whatever the user's language.
        ''' Excel gives the name in its own interface language.
        ''' </summary>
        Public Property NumberFormatLocal As Object
            Get
                Dim f = CStr(NumberFormat)
                Return If(f = "General", "G/通用格式", f)
            End Get
            Set(v As Object)
                NumberFormat = If(CStr(v) = "G/通用格式", "General", v)
            End Set
        End Property

        Public Sub [Select]()
            _sheet.Activate()
            _sheet.SelectionRange = Me
            _sheet.ActiveCellRange = New Range(_sheet, Row, Column, Row, Column)
            Application.RaiseChanged()
        End Sub

        Public Sub Activate()
            Dim s = _sheet.SelectionRange
            If s Is Nothing OrElse Row < s.Row OrElse Row > s.LastRow OrElse Column < s.Column OrElse Column > s.LastColumn Then
                [Select]()
            Else
                _sheet.ActiveCellRange = New Range(_sheet, Row, Column, Row, Column)
                Application.RaiseChanged()
            End If
        End Sub

        Public Sub ClearContents()
            For Each r In Filled().ToList()
                r.First().Value = Nothing
                r.First().Formula = Nothing
            Next
            Application.RaiseChanged()
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Dim list As New List(Of Range)
            If Mode <> "c"c Then
                For i = 1 To Count
                    list.Add(Item(i))
                Next
            ElseIf CellCount > 100000 Then
                list.AddRange(Filled())
            Else
                For i = Row To LastRow
                    For j = Column To LastColumn
                        If Not (VisibleOnly AndAlso IsHidden(i, j)) Then list.Add(New Range(_sheet, i, j, i, j))
                    Next
                Next
            End If
            Return list.GetEnumerator()
        End Function
    End Class

End Namespace
