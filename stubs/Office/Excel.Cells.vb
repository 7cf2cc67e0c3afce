' Part of the Excel stand-in: what the cell text, value and protection tools use. Fonts down to
' single characters, comments (a picture may fill one), number formats shown as Excel shows
' them, data validation, locked and formula-hidden flags, hidden rows and columns, row heights,
' sheet and workbook protection whose password a wrong one does not lift, the window's zoom,
' page setup and the visible cells of a range.
Namespace Interop.Excel

    Partial Public Class Cell
        Public Comment As Comment
        Public Validation As ValidationRule
        ''' <summary>Font settings by name: "Color" for the cell, "Superscript@3" for its third character.</summary>
        Public ReadOnly FontOf As New Dictionary(Of String, Object)
    End Class

    Partial Public Class Range
        ''' <summary>Set by SpecialCells(xlCellTypeVisible): the hidden rows and columns are left out.</summary>
        Friend VisibleOnly As Boolean

        Public ReadOnly Property Font As Font
            Get
                Return New Font(Me, 0, 0)
            End Get
        End Property

        Public ReadOnly Property Characters(Optional Start As Object = 1, Optional Length As Object = Nothing) As Characters
            Get
                Return New Characters(New Font(Me, CInt(Start), CInt(If(Length, Len(CStr(Text)) - CInt(Start) + 1))))
            End Get
        End Property

        Public ReadOnly Property Comment As Comment
            Get
                Dim c = _sheet.GetCell(Row, Column)
                Return If(c Is Nothing, Nothing, c.Comment)
            End Get
        End Property

        ''' <summary>As in Excel, fails on a cell that already has a comment.</summary>
        Public Function AddComment(Optional Text As Object = Nothing) As Comment
            If Comment IsNot Nothing Then Throw New InvalidOperationException("单元格已有批注")
            Dim made As New Comment With {.Words = Convert.ToString(Text)}
            Resize(1, 1).ForEachCell(Sub(c) c.Comment = made)
            Return made
        End Function

        Public Sub ClearComments()
            ForEachCell(Sub(c) c.Comment = Nothing)
        End Sub

        Public ReadOnly Property Validation As Validation
            Get
                Return New Validation(Me)
            End Get
        End Property

        Public Property Locked As Object
            Get
                Return _sheet.Flag("Locked", Row, Column, True)
            End Get
            Set(v As Object)
                ' Excel refuses to change Locked on a protected sheet; that is not checked here.
                _sheet.SetFlag("Locked", Me, CBool(v))
            End Set
        End Property

        Public Property FormulaHidden As Object
            Get
                Return _sheet.Flag("FormulaHidden", Row, Column, False)
            End Get
            Set(v As Object)
                _sheet.SetFlag("FormulaHidden", Me, CBool(v))
            End Set
        End Property

        ''' <summary>Whole rows or whole columns only, as in Excel.</summary>
        Private ReadOnly Property ByColumns As Boolean
            Get
                If Mode = "k"c OrElse (Mode = "c"c AndAlso Row = 1 AndAlso LastRow = 1048576 AndAlso LastColumn < Worksheet.ColumnLimit) Then Return True
                If Mode = "r"c OrElse (Column = 1 AndAlso LastColumn = Worksheet.ColumnLimit) Then Return False
                Throw New InvalidOperationException("不能设置 Range 类的 Hidden 属性")
            End Get
        End Property

        Public Property Hidden As Object
            Get
                Dim lines = If(ByColumns, _sheet.HiddenColumns, _sheet.HiddenRows)
                Return Enumerable.Range(If(ByColumns, Column, Row), If(ByColumns, LastColumn - Column, LastRow - Row) + 1).All(Function(i) lines.Contains(i))
            End Get
            Set(v As Object)
                Dim lines = If(ByColumns, _sheet.HiddenColumns, _sheet.HiddenRows)
                Dim a = If(ByColumns, Column, Row), b = If(ByColumns, LastColumn, LastRow)
                If CBool(v) Then
                    For i = a To b
                        lines.Add(i)
                    Next
                Else
                    lines.RemoveWhere(Function(i) i >= a AndAlso i <= b)
                End If
                Application.RaiseChanged()
            End Set
        End Property

        ''' <summary>Points of the first row; 0 when it is hidden, and setting 0 hides the rows.</summary>
        Public Property RowHeight As Object
            Get
                Dim h As Double
                If _sheet.HiddenRows.Contains(Row) Then Return 0.0
                ' Only the first row is read here, whereas Excel returns Null when the rows'
                ' heights differ.
                Return If(_sheet.RowHeights.TryGetValue(Row, h), h, 13.5)
            End Get
            Set(v As Object)
                Dim h = CDbl(v)
                If h < 0 OrElse h > 409 Then Throw New ArgumentException("不能设置 Range 类的 RowHeight 属性")
                For i = Row To LastRow
                    If h = 0 Then _sheet.HiddenRows.Add(i) Else _sheet.HiddenRows.Remove(i) : _sheet.RowHeights(i) = h
                Next
                Application.RaiseChanged()
            End Set
        End Property

        ''' <summary>Only xlCellTypeVisible: the cells outside hidden rows and columns.</summary>
        Public Function SpecialCells(Type As Object, Optional Value As Object = Nothing) As Range
            If CInt(Type) <> XlCellType.xlCellTypeVisible Then Throw New NotSupportedException("SpecialCells " & CStr(Type))
            ' Excel raises a COMException when no cells are found, not an
            ' InvalidOperationException as here.
            If CBool(EntireRow.Hidden) OrElse CBool(EntireColumn.Hidden) Then Throw New InvalidOperationException("没有找到单元格")
            Return New Range(_sheet, Row, Column, LastRow, LastColumn) With {.VisibleOnly = True}
        End Function

        Friend ReadOnly Property IsHidden(r As Integer, c As Integer) As Boolean
            Get
                Return _sheet.HiddenRows.Contains(r) OrElse _sheet.HiddenColumns.Contains(c)
            End Get
        End Property
    End Class

    ''' <summary>The font of cells or of some characters: reads the first cell, sets them all.</summary>
    Public Class Font
        Private ReadOnly _range As Range, _from As Integer, _count As Integer
        Friend Sub New(range As Range, from As Integer, count As Integer)
            _range = range : _from = from : _count = count
        End Sub
        Private Property Item(name As String) As Object
            Get
                ' Only the first cell is read here, whereas Excel returns Null when the cells of
                ' the range differ.
                Dim c = _range.Worksheet.GetCell(_range.Row, _range.Column)
                Dim v As Object = Nothing
                If c IsNot Nothing AndAlso Not c.FontOf.TryGetValue(name & "@" & _from, v) Then c.FontOf.TryGetValue(name, v)
                Return v
            End Get
            Set(v As Object)
                _range.ForEachCell(Sub(c)
                                       ' Setting the whole cell leaves earlier per-character
                                       ' entries, which the getter prefers, so those characters
                                       ' keep their old value; in Excel the cell setting reaches
                                       ' every character.
                                       If _from = 0 Then c.FontOf(name) = v
                                       For i = _from To _from + _count - 1
                                           c.FontOf(name & "@" & i) = v
                                       Next
                                   End Sub)
            End Set
        End Property
        ''' <summary>BGR number, as RGB() gives it; black when never set.</summary>
        Public Property Color As Object
            Get
                Return CDbl(If(Item("Color"), 0))
            End Get
            Set(v As Object)
                Item("Color") = CDbl(v)
            End Set
        End Property
        Public Property Superscript As Object
            Get
                Return CBool(If(Item("Superscript"), False))
            End Get
            Set(v As Object)
                Item("Superscript") = CBool(v)
                If CBool(v) Then Item("Subscript") = False
            End Set
        End Property
        Public Property Subscript As Object
            Get
                Return CBool(If(Item("Subscript"), False))
            End Get
            Set(v As Object)
                Item("Subscript") = CBool(v)
                If CBool(v) Then Item("Superscript") = False
            End Set
        End Property
    End Class

    Public Class Characters
        Public ReadOnly Property Font As Font
        Friend Sub New(font As Font)
            Me.Font = font
        End Sub
    End Class

    Public Class Comment
        Friend Words As String
        Public ReadOnly Property Shape As New CommentShape()
        Public Function Text(Optional Value As Object = Nothing, Optional Start As Object = Nothing, Optional Overwrite As Object = Nothing) As String
            ' Start and Overwrite are ignored and Value always replaces the whole text, whereas
            ' Excel can insert at Start.
            If Value IsNot Nothing Then Words = CStr(Value)
            Return Words
        End Function
    End Class

    ''' <summary>A comment's box; a picture file may fill it.</summary>
    Public Class CommentShape
        Public Picture As String
        ''' <summary>The box's fill (a FillFormat in Excel): the box itself here.</summary>
        Public ReadOnly Property Fill As CommentShape
            Get
                Return Me
            End Get
        End Property
        ''' <summary>Fails, as Excel does, when the file is not a picture.</summary>
        Public Sub UserPicture(PictureFile As Object)
            Using picture = Image.FromFile(HostPath.ToLocal(CStr(PictureFile)))
            End Using
            Me.Picture = CStr(PictureFile)
        End Sub
    End Class

    Public Class ValidationRule
        Public Type As Integer, AlertStyle As Integer, Formula1 As String, ErrorMessage As String
    End Class

    Public Class Validation
        Private ReadOnly _range As Range
        Friend Sub New(range As Range)
            _range = range
        End Sub
        Private ReadOnly Property Rule As ValidationRule
            Get
                Dim c = _range.Worksheet.GetCell(_range.Row, _range.Column)
                If c Is Nothing OrElse c.Validation Is Nothing Then Throw New InvalidOperationException("单元格没有数据有效性")
                Return c.Validation
            End Get
        End Property
        Public Sub Add(Type As Object, Optional AlertStyle As Object = 1, Optional [Operator] As Object = Nothing, Optional Formula1 As Object = Nothing, Optional Formula2 As Object = Nothing)
            ' Operator and Formula2 are dropped here, and an existing rule is silently replaced,
            ' whereas Excel fails until Delete is called.
            Dim made As New ValidationRule With {.Type = CInt(Type), .AlertStyle = CInt(AlertStyle), .Formula1 = Convert.ToString(Formula1)}
            _range.ForEachCell(Sub(c) c.Validation = made)
        End Sub
        Public Sub Delete()
            _range.ForEachCell(Sub(c) c.Validation = Nothing)
        End Sub
        Public ReadOnly Property Type As Integer
            Get
                Return Rule.Type
            End Get
        End Property
        Public ReadOnly Property Formula1 As String
            Get
                Return Rule.Formula1
            End Get
        End Property
        Public Property ErrorMessage As String
            Get
                Return Rule.ErrorMessage
            End Get
            Set(v As String)
                Rule.ErrorMessage = v
            End Set
        End Property
    End Class

    ''' <summary>Protection of a sheet or a workbook: only the password it was given lifts it.</summary>
    Public Class Protection
        Private _password As String
        Friend IsOn As Boolean
        Friend Sub Protect(password As Object)
            If IsOn Then Throw New InvalidOperationException("已受保护")
            _password = Convert.ToString(password)
            IsOn = True
        End Sub
        Friend Sub Unprotect(password As Object)
            If IsOn AndAlso Convert.ToString(password) <> _password Then Throw New System.Runtime.InteropServices.COMException("您输入的密码不正确。")
            IsOn = False
        End Sub
    End Class

    Partial Public Class Worksheet
        Friend ReadOnly HiddenRows As New HashSet(Of Integer), HiddenColumns As New HashSet(Of Integer)
        Friend ReadOnly RowHeights As New Dictionary(Of Integer, Double)
        Private ReadOnly _flags As New List(Of Tuple(Of String, Range, Boolean))
        Public ReadOnly Property Protection As New Protection()
        Public ReadOnly Property PageSetup As New PageSetup()

        ''' <summary>A cell's Locked or FormulaHidden: the last setting that covers it.</summary>
        Friend Function Flag(name As String, r As Integer, c As Integer, unset As Boolean) As Boolean
            Dim f = _flags.LastOrDefault(Function(t) t.Item1 = name AndAlso r >= t.Item2.Row AndAlso r <= t.Item2.LastRow AndAlso c >= t.Item2.Column AndAlso c <= t.Item2.LastColumn)
            Return If(f Is Nothing, unset, f.Item3)
        End Function
        Friend Sub SetFlag(name As String, range As Range, v As Boolean)
            _flags.Add(Tuple.Create(name, range, v))
            Application.RaiseChanged()
        End Sub

        Public ReadOnly Property ProtectContents As Boolean
            Get
                ' This is True whenever the sheet is protected, even after Protect with
                ' Contents:=False, which Excel reports as False.
                Return Protection.IsOn
            End Get
        End Property
        Public Sub Protect(Optional Password As Object = Nothing, Optional DrawingObjects As Object = Nothing, Optional Contents As Object = Nothing)
            Protection.Protect(Password)
            Application.RaiseChanged()
        End Sub
        Public Sub Unprotect(Optional Password As Object = Nothing)
            Protection.Unprotect(Password)
            Application.RaiseChanged()
        End Sub
    End Class

    Partial Public Class Workbook
        Private ReadOnly _lock As New Protection()
        Friend ReadOnly Window As New Window(Me)
        Public ReadOnly Property ProtectStructure As Boolean
            Get
                Return _lock.IsOn
            End Get
        End Property
        ''' <summary>
        ''' Structure and Windows are ignored, so ProtectStructure turns True even for
        ''' Structure:=False, unlike Excel.
        ''' </summary>
        Public Sub Protect(Optional Password As Object = Nothing, Optional [Structure] As Object = True, Optional Windows As Object = False)
            _lock.Protect(Password)
        End Sub
        Public Sub Unprotect(Optional Password As Object = Nothing)
            _lock.Unprotect(Password)
        End Sub
    End Class

    Partial Public Class Application
        Public ReadOnly Property ActiveWindow As Window
            Get
                Return If(ActiveWorkbook Is Nothing, Nothing, ActiveWorkbook.Window)
            End Get
        End Property
    End Class

    Public Class Window
        Private ReadOnly _book As Workbook
        Private _zoom As Double = 100
        Friend Sub New(book As Workbook)
            _book = book
        End Sub
        ''' <summary>Percent, 10 to 400 as in Excel.</summary>
        Public Property Zoom As Object
            Get
                Return _zoom
            End Get
            Set(v As Object)
                If CDbl(v) < 10 OrElse CDbl(v) > 400 Then Throw New ArgumentException("不能设置 Window 类的 Zoom 属性")
                _zoom = CDbl(v)
                _book.Application.RaiseChanged()
            End Set
        End Property
    End Class

    Public Class PageSetup
        ''' <summary>9 is xlPaperA4.</summary>
        Public Property PaperSize As Integer = 9
        Public Property PrintArea As String = ""
        ''' <summary>A percentage, or False when FitToPagesWide and FitToPagesTall decide.</summary>
        Public Property Zoom As Object = 100
        Public Property FitToPagesWide As Object = 1
        Public Property FitToPagesTall As Object = 1
    End Class

    ''' <summary>What a value looks like in an Excel number format.</summary>
    Public Module NumberFormats
        Public Function Show(value As Object, format As String) As String
            If format = "@" Then Return Convert.ToString(value)
            ' "!" shows the next character as it is, as "\" does.
            If TypeOf value Is Date OrElse Not format Like "*[#?0]/[#?0]*" Then Return Microsoft.VisualBasic.Format(value, format.Replace("!", "\"))
            ' A fraction such as "# #/#": the whole part, then the nearest fraction whose
            ' denominator has no more digits than the format gives it.
            Dim v = CDbl(value), whole = Fix(v), rest = Math.Abs(v - whole)
            ' The denominator's room is the count of all characters after the slash, so # ?/8
            ' allows 1 to 9 where Excel shows eighths, and any text after the fraction adds
            ' digits.
            Dim den = Enumerable.Range(1, CInt(10 ^ (format.Length - format.IndexOf("/") - 1)) - 1).OrderBy(Function(d) Math.Abs(rest * d - Math.Round(rest * d)) / d).First()
            Dim num = CInt(Math.Round(rest * den))
            If num = den Then Return CStr(whole + Math.Sign(v))
            If num = 0 Then Return CStr(whole)
            Return If(whole <> 0, whole & " ", If(v < 0, "-", "")) & num & "/" & den
        End Function
    End Module

End Namespace
