' Stand-in for Word (Microsoft.Office.Interop.Word): in-memory documents whose text is one
' string, with only the members that the add-in calls. A document is saved to and opened from
' a plain UTF-8 text file (pictures, links, header and footer marked as Word.Document.vb says).

Namespace Interop.Word

    Public Enum WdUnits
        wdCharacter = 1
    End Enum

    Public Enum WdEncloseStyle
        wdEncloseStyleSmall = 1
    End Enum

    Public Enum WdEnclosureType
        wdEnclosureSquare = 1
    End Enum

    Public Enum WdOLEPlacement
        wdFloatOverText = 1
    End Enum

    Public Enum WdPasteDataType
        wdPasteText = 2
    End Enum

    Public Class Application
        Private ReadOnly _documents As Documents

        Public Sub New()
            _documents = New Documents(Me)
        End Sub

        Public Property Caption As String = "Word"
        Public Property DisplayAlerts As Integer
        Public Property ScreenUpdating As Boolean = True
        Public Property Visible As Boolean = True
        ''' <summary>
        ''' Nothing while no document is open. Word instead raises an error when ActiveDocument is
        ''' read with no document open.
        ''' </summary>
        Public Property ActiveDocument As Document

        ''' <summary>Raised when the host must redraw the document.</summary>
        Public Event Changed As EventHandler

        Public Sub RaiseChanged()
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub

        Public ReadOnly Property Application As Application
            Get
                Return Me
            End Get
        End Property

        Public ReadOnly Property Documents As Documents
            Get
                Return _documents
            End Get
        End Property

        Public ReadOnly Property Selection As Selection
            Get
                If ActiveDocument Is Nothing Then Return Nothing
                Return ActiveDocument.Selection
            End Get
        End Property

        Public ReadOnly Property FileDialog(FileDialogType As Core.MsoFileDialogType) As Excel.FileDialog
            Get
                Return New Excel.FileDialog(FileDialogType)
            End Get
        End Property
    End Class

    Public Class Documents
        Implements IEnumerable
        Private ReadOnly _app As Application
        Private ReadOnly _items As New List(Of Document)
        Public Sub New(app As Application)
            _app = app
        End Sub
        Public ReadOnly Property Count As Integer
            Get
                Return _items.Count
            End Get
        End Property
        Default Public ReadOnly Property Item(Index As Object) As Document
            Get
                ' A name that no open document has gives Nothing here. Word instead raises an
                ' error for a member missing from the collection.
                If TypeOf Index Is String Then Return _items.Find(Function(d) d.Name = CStr(Index))
                Return _items(CInt(Index) - 1)
            End Get
        End Property
        Public Function Add(Optional Template As Object = Nothing) As Document
            Dim d As New Document(_app, "文档" & (_items.Count + 1), "")
            Attach(d)
            Return d
        End Function
        Public Function Open(FileName As Object, ParamArray rest() As Object) As Document
            Dim full = Path.GetFullPath(HostPath.ToLocal(CStr(FileName)))
            If Not File.Exists(full) Then Throw New FileNotFoundException("找不到文件", CStr(FileName))
            Dim d As New Document(_app, Path.GetFileName(full), "") With {.FullName = HostPath.ToHost(full)}
            d.Load(0, File.ReadAllText(full), True)
            Attach(d)
            Return d
        End Function
        Private Sub Attach(d As Document)
            _items.Add(d)
            d.Activate()
        End Sub
        Friend Sub Remove(d As Document)
            _items.Remove(d)
            If _app.ActiveDocument Is d Then _app.ActiveDocument = If(_items.Count > 0, _items(_items.Count - 1), Nothing)
            _app.RaiseChanged()
        End Sub
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _items.ToList().GetEnumerator()
        End Function
    End Class

    ''' <summary>A document: its text, paragraphs ending in vbCr, and the fields in it.</summary>
    Partial Public Class Document
        Private ReadOnly _app As Application
        Friend Text As String
        Friend ReadOnly FieldList As New List(Of Field)
        Private ReadOnly _selection As Selection

        Public Sub New(app As Application, name As String, text As String)
            _app = app
            Me.Name = name
            Me.Text = text
            _selection = New Selection(Me)
        End Sub
        Public Property Name As String
        Public Property FullName As String
        Public Property Saved As Boolean = True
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
        Friend ReadOnly Property Selection As Selection
            Get
                Return _selection
            End Get
        End Property
        Public ReadOnly Property Content As Range
            Get
                Return New Range(Me, 0, Text.Length)
            End Get
        End Property
        Public Function Range(Optional Start As Object = Nothing, Optional [End] As Object = Nothing) As Range
            Return New Range(Me, CInt(If(Start, 0)), CInt(If([End], Text.Length)))
        End Function
        Public ReadOnly Property Fields As Fields
            Get
                Return New Fields(Me, 0, Text.Length)
            End Get
        End Property
        Public Sub Activate()
            _app.ActiveDocument = Me
            _app.RaiseChanged()
        End Sub
        Public Sub Save()
            SaveAs(FullName)
        End Sub
        Public Sub SaveAs(FileName As Object, ParamArray rest() As Object)
            Dim full = System.IO.Path.GetFullPath(HostPath.ToLocal(CStr(FileName)))
            File.WriteAllText(full, FileText(If(rest.Length > 0, rest(0), 0)).Replace(vbCr, vbCrLf), New System.Text.UTF8Encoding(False))
            FullName = HostPath.ToHost(full)
            Name = System.IO.Path.GetFileName(full)
            Saved = True
        End Sub
        Public Sub Close(Optional SaveChanges As Object = Nothing, Optional OriginalFormat As Object = Nothing, Optional RouteDocument As Object = Nothing)
            ' Only SaveChanges -1 (wdSaveChanges) saves. If it is omitted or has any other value,
            ' the document closes without saving and without asking, whereas Word by default
            ' prompts the user to save a changed document.
            If SaveChanges IsNot Nothing AndAlso CInt(SaveChanges) = -1 Then Save()
            _app.Documents.Remove(Me)
        End Sub

        ''' <summary>Replaces the text from start to end and moves what follows, fields included.</summary>
        Friend Sub Replace(start As Integer, [end] As Integer, value As String)
            Text = Text.Substring(0, start) & value & Text.Substring([end])
            Dim delta = value.Length - ([end] - start)
            FieldList.RemoveAll(Function(f) f.Start >= start AndAlso f.End <= [end] AndAlso [end] > start)
            For Each f In FieldList
                If f.Start >= [end] Then f.Start += delta : f.End += delta
            Next
            Saved = False
            _app.RaiseChanged()
        End Sub
    End Class

    Partial Public Class Range
        Protected ReadOnly Doc As Document
        Public Property Start As Integer
        Public Property [End] As Integer
        Public Sub New(doc As Document, start As Integer, [end] As Integer)
            Me.Doc = doc
            Me.Start = start
            Me.End = [end]
        End Sub
        Public ReadOnly Property Document As Document
            Get
                Return Doc
            End Get
        End Property
        Public Property Text As String
            Get
                Return Doc.Text.Substring(Start, [End] - Start)
            End Get
            Set(value As String)
                Doc.Replace(Start, [End], value)
                [End] = Start + value.Length
            End Set
        End Property
        Public ReadOnly Property Fields As Fields
            Get
                Return New Fields(Doc, Start, [End])
            End Get
        End Property
        ''' <summary>Encloses the range's first character, or the given text, in a circle or square:
        ''' the text keeps the enclosed character and the enclosure style is remembered.</summary>
        Public Sub ModifyEnclosure(Style As Object, Optional Symbol As Object = Nothing, Optional EnclosedText As Object = Nothing)
            ' Style and Symbol are ignored, and the field code always uses a square. Word draws
            ' the enclosure that the Symbol argument names: circle, square, triangle or diamond.
            Dim t = If(EnclosedText Is Nothing, Text, CStr(EnclosedText))
            Text = t
            Doc.FieldList.Add(New Field(Doc, "EQ \o\ac(□," & t & ")", Start, Start + t.Length))
        End Sub
    End Class

    Public Class Selection
        Inherits Range
        Public Sub New(doc As Document)
            MyBase.New(doc, 0, 0)
        End Sub
        Public ReadOnly Property Range As Range
            Get
                Return New Range(Doc, Start, [End])
            End Get
        End Property
        Public Sub TypeText(Text As String)
            Doc.Replace(Start, [End], Text)
            Start += Text.Length
            [End] = Start
        End Sub
        Public Sub WholeStory()
            Start = 0
            [End] = Doc.Text.Length
        End Sub
        ''' <summary>Moves by characters (wdCharacter); Extend 1 keeps the start.</summary>
        Public Function MoveRight(Optional Unit As Object = 1, Optional Count As Object = 1, Optional Extend As Object = 0) As Integer
            Dim n = CInt(If(Count, 1))
            If CInt(If(Extend, 0)) = 1 Then
                [End] = Math.Min(Doc.Text.Length, [End] + n)
            Else
                Start = Math.Min(Doc.Text.Length, If(Start = [End], [End] + n, [End] + n - 1))
                [End] = Start
            End If
            ' Unit is ignored and moves are always in characters. The requested count is returned
            ' even when the end of the text cut the move short, whereas Word returns how many
            ' units were actually moved.
            Return n
        End Function
        ''' <summary>Pastes the clipboard's text, as wdPasteText does.</summary>
        Public Sub PasteSpecial(Optional IconIndex As Object = Nothing, Optional Link As Object = Nothing, Optional Placement As Object = Nothing, Optional DisplayAsIcon As Object = Nothing, Optional DataType As Object = Nothing)
            TypeText(System.Windows.Forms.Clipboard.GetText())
        End Sub
    End Class

    ''' <summary>A field: its code and the result text it shows from Start to End.</summary>
    Public Class Field
        Private ReadOnly _doc As Document
        Friend Start As Integer, [End] As Integer
        Public Sub New(doc As Document, code As String, start As Integer, [end] As Integer)
            _doc = doc
            Me.CodeText = code
            Me.Start = start
            Me.End = [end]
        End Sub
        Public ReadOnly Property CodeText As String
        Public ReadOnly Property Result As Range
            Get
                Return New Range(_doc, Start, [End])
            End Get
        End Property
        ''' <summary>Computes "= number \* CHINESENUM2" fields; other fields keep their text.</summary>
        Public Function Update() As Boolean
            Dim m = System.Text.RegularExpressions.Regex.Match(CodeText, "^=\s*(-?[\d.]+)\s*\\\*\s*CHINESENUM2")
            If Not m.Success Then Return True
            Dim value = Excel.NumberText.Capitals(CLng(Math.Truncate(Double.Parse(m.Groups(1).Value, Globalization.CultureInfo.InvariantCulture))))
            Dim s = Start ' its own text is replaced: neither moved nor dropped with it
            _doc.FieldList.Remove(Me)
            _doc.Replace(Start, [End], value)
            _doc.FieldList.Add(Me)
            Start = s
            [End] = s + value.Length
            Return True
        End Function
    End Class

    Public Class Fields
        Implements IEnumerable
        Private ReadOnly _doc As Document
        Private ReadOnly _start As Integer, _end As Integer
        Public Sub New(doc As Document, start As Integer, [end] As Integer)
            _doc = doc
            _start = start
            _end = [end]
        End Sub
        Private Function Inside() As List(Of Field)
            Return _doc.FieldList.Where(Function(f) f.Start >= _start AndAlso f.End <= _end).ToList()
        End Function
        Public ReadOnly Property Count As Integer
            Get
                Return Inside().Count
            End Get
        End Property
        ''' <summary>Inserts a field at the range, computed at once as Word does.</summary>
        Public Function Add(Range As Range, Optional Type As Object = Nothing, Optional Text As Object = Nothing, Optional PreserveFormatting As Object = Nothing) As Field
            Range.Text = ""
            Dim f As New Field(_doc, CStr(Text), Range.Start, Range.Start)
            _doc.FieldList.Add(f)
            f.Update()
            Dim sel = _doc.Selection
            If sel.Start = Range.Start Then
                sel.Start = f.End
                sel.End = f.End
            End If
            Return f
        End Function
        Public Function Update() As Integer
            For Each f In Inside()
                f.Update()
            Next
            Return 0
        End Function
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Inside().GetEnumerator()
        End Function
    End Class

End Namespace
