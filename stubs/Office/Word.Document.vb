' Part of the Word stand-in: formats, find and replace, tables, pictures, hyperlinks, headers
' and footers, pages, pictures of pages and ranges, printing, file formats.
' - One font and one paragraph format hold for the whole document (in memory only).
' - A page ends at a page break, Chr(12). A table is a run of paragraphs (rows) whose cells each
'   end in Chr(7). A picture is the character Chr(1), remembering its image file and size. A
'   hyperlink is a field over its text. A header or footer is a small document of its own; in it
'   {PAGE} stands for the page number and {= 2*PAGE-1} for a number computed from it.
' - EnhMetaFileBits gives PNG bytes: the text (or the picture) drawn into a bitmap.
' - In the file, a picture is written {图片:file|width|height}, a hyperlink {链接:address|text};
'   first lines {页眉}text and {页脚}text hold the header and footer, {无横线} says that the
'   header has no line under it. SaveAs with FileFormat 2 (text) writes the text alone.

Namespace Interop.Word

    Partial Public Class Document
        Friend CharFormat As New Font, ParaFormat As New ParagraphFormat
        Private ReadOnly _stories(1) As Document

        Friend Function Story(i As Integer) As Document
            If _stories(i) Is Nothing Then _stories(i) = New Document(_app, "", "")
            Return _stories(i)
        End Function
        Public ReadOnly Property Sections As Members(Of Section)
            Get
                Return New Members(Of Section)({New Section With {.D = Me}})
            End Get
        End Property
        Public ReadOnly Property InlineShapes As Members(Of InlineShape)
            Get
                Return New Members(Of InlineShape)(FieldList.OfType(Of InlineShape).OrderBy(Function(f) f.Start))
            End Get
        End Property
        Public ReadOnly Property Hyperlinks As Members(Of Hyperlink)
            Get
                Return New Members(Of Hyperlink)(FieldList.OfType(Of Hyperlink).OrderBy(Function(f) f.Start))
            End Get
        End Property
        Public ReadOnly Property Tables As Tables
            Get
                Return New Tables(Me, Regex.Matches(Text, "(?<=^|\r)([^\r]*\x07\r)+").Cast(Of Match).Select(Function(m) New Table With {.Range = New Range(Me, m.Index, m.Index + m.Length)}))
            End Get
        End Property
        ''' <summary>The window is its own pane; its pages are the document's.</summary>
        Public ReadOnly Property ActiveWindow As Window
            Get
                Return New Window With {.D = Me}
            End Get
        End Property

        ''' <summary>Logs the job with the stand-in printer: the pages asked for, else all.</summary>
        Public Sub PrintOut(Optional Background As Object = Nothing, Optional Append As Object = Nothing, Optional Range As Object = Nothing, Optional OutputFileName As Object = Nothing, Optional From As Object = Nothing, Optional [To] As Object = Nothing, Optional Item As Object = Nothing, Optional Copies As Object = Nothing, Optional Pages As Object = Nothing, Optional PageType As Object = Nothing, Optional PrintToFile As Object = Nothing, Optional Collate As Object = Nothing, Optional FileName As Object = Nothing, Optional ActivePrinterMacGX As Object = Nothing, Optional ManualDuplexPrint As Object = False)
            Printer.Log(If(FullName, Name), If(Pages, "1-" & Text.Split(ChrW(12)).Length), If(CBool(ManualDuplexPrint), 2, 1))
        End Sub

        ''' <summary>Inserts file text at a position: markup becomes pictures and hyperlinks;
        ''' the header lines fill the header and footer when heads is set, else are dropped.</summary>
        Friend Sub Load(at As Integer, s As String, heads As Boolean)
            s = s.Replace(vbCrLf, vbCr).Replace(vbLf, vbCr)
            Dim m = Regex.Match(s, "^\{(页眉|页脚|无横线)\}([^\r]*)\r")
            Do While m.Success
                If heads AndAlso m.Groups(1).Value = "无横线" Then Story(0).ParaFormat.Borders.LineStyle = 0
                If heads AndAlso m.Groups(1).Value <> "无横线" Then Story(If(m.Groups(1).Value = "页眉", 0, 1)).Text = m.Groups(2).Value
                s = s.Substring(m.Length)
                m = Regex.Match(s, "^\{(页眉|页脚|无横线)\}([^\r]*)\r")
            Loop
            For Each p In Regex.Split(s, "(\{(?:图片|链接):[^}]*\})")
                Dim k = If(Regex.IsMatch(p, "^\{(图片|链接):"), p(1), " "c), a = p.Substring(Math.Min(4, p.Length)).TrimEnd("}"c).Split("|"c)
                Dim t = If(k = "图"c, ChrW(1), If(k = "链"c, a(a.Length - 1), p))
                Replace(at, at, t)
                If k = "图"c Then FieldList.Add(New InlineShape(Me, a, at))
                If k = "链"c Then FieldList.Add(New Hyperlink(Me, "HYPERLINK """ & a(0) & """", at, at + t.Length) With {.Address = a(0)})
                at += t.Length
            Next
            If heads Then Saved = True
        End Sub

        ''' <summary>What SaveAs writes: see the top of this file.</summary>
        Friend Function FileText(format As Object) As String
            If CInt(If(format, 0)) = 2 Then Return Text
            Dim s = Text
            For Each f In FieldList.OrderByDescending(Function(x) x.Start)
                Dim p = TryCast(f, InlineShape), h = TryCast(f, Hyperlink)
                If p IsNot Nothing Then s = s.Remove(f.Start, 1).Insert(f.Start, "{图片:" & p.File & "|" & p.Width & "|" & p.Height & "}")
                If h IsNot Nothing Then s = s.Remove(f.Start, f.End - f.Start).Insert(f.Start, "{链接:" & h.Address & "|" & f.Result.Text & "}")
            Next
            If Story(1).Text <> "" Then s = "{页脚}" & Story(1).Text & vbCr & s
            If Story(0).ParaFormat.Borders.LineStyle = 0 Then s = "{无横线}" & vbCr & s
            If Story(0).Text <> "" Then s = "{页眉}" & Story(0).Text & vbCr & s
            Return s
        End Function

        ''' <summary>The header (0) or footer (1) as shown on page n.</summary>
        Friend Function HeadLine(i As Integer, n As Integer) As String
            Return Regex.Replace(Story(i).Text, "\{\s*(?:=\s*(\d+)\s*\*\s*)?PAGE\s*([+-]\s*\d+)?\s*\}", Function(m) CStr(Val(m.Groups(1).Value & "") * n + If(m.Groups(1).Value = "", n, 0) + Val(m.Groups(2).Value.Replace(" ", ""))))
        End Function

        ''' <summary>Lines of text drawn in the document's font, or a picture at its size, as PNG.</summary>
        Friend Function Draw(lines As String(), Optional shape As InlineShape = Nothing) As Byte()
            Using f As New System.Drawing.Font(CharFormat.Name, CharFormat.Size), probe As New Bitmap(1, 1), g0 = Graphics.FromImage(probe)
                Dim sizes = lines.Select(Function(l) g0.MeasureString(l & " ", f)).ToList()
                Dim step1 = Math.Max(sizes.Max(Function(z) z.Height), ParaFormat.LineSpacing)
                Dim w = If(shape Is Nothing, sizes.Max(Function(z) z.Width) + 20, shape.Width), h = If(shape Is Nothing, step1 * lines.Length + 20, shape.Height)
                Using bmp As New Bitmap(CInt(w), CInt(h)), g = Graphics.FromImage(bmp), ms As New MemoryStream
                    g.Clear(Color.White)
                    If shape IsNot Nothing Then
                        Using img = Image.FromFile(HostPath.ToLocal(shape.File))
                            g.DrawImage(img, 0, 0, w, h)
                        End Using
                    End If
                    For i = 0 To If(shape Is Nothing, lines.Length - 1, -1)
                        g.DrawString(lines(i), f, Brushes.Black, 10, 10 + step1 * i)
                    Next
                    bmp.Save(ms, System.Drawing.Imaging.ImageFormat.Png)
                    Return ms.ToArray()
                End Using
            End Using
        End Function
    End Class

    Partial Public Class Range
        Public ReadOnly Property Font As Font
            Get
                Return Doc.CharFormat
            End Get
        End Property
        Public ReadOnly Property ParagraphFormat As ParagraphFormat
            Get
                Return Doc.ParaFormat
            End Get
        End Property
        Public ReadOnly Property Find As Find
            Get
                Return New Find With {.R = Me}
            End Get
        End Property
        ''' <summary>The range's text drawn into a bitmap (PNG); a picture alone gives its image.</summary>
        Public ReadOnly Property EnhMetaFileBits As Byte()
            Get
                Dim p = Doc.InlineShapes.FirstOrDefault(Function(s) s.Start = Start)
                If Text = ChrW(1) AndAlso p IsNot Nothing Then Return Doc.Draw({""}, p)
                Return Doc.Draw(Text.TrimEnd(ChrW(13)).Replace(ChrW(7), " | ").Replace(ChrW(1), "[图片]").Split(ChrW(13)))
            End Get
        End Property
        ''' <summary>Puts a pinyin guide over the range: an EQ field, its text unchanged.</summary>
        Public Sub PhoneticGuide(Text As String, Optional Alignment As Object = Nothing, Optional Raise As Object = 0, Optional FontSize As Object = 0, Optional FontName As Object = "")
            Doc.FieldList.Add(New Field(Doc, "EQ \* jc2 \o\ad(\s\up " & Raise & "(" & Text & ")," & Me.Text & ")", Start, [End]))
        End Sub
        ''' <summary>Replaces the range with a document file's text, its pictures and links.</summary>
        Public Sub InsertFile(FileName As String, Optional Range As Object = Nothing, Optional ConfirmConversions As Object = Nothing, Optional Link As Object = Nothing, Optional Attachment As Object = Nothing)
            Dim s = File.ReadAllText(Path.GetFullPath(HostPath.ToLocal(FileName)))
            Text = ""
            Doc.Load(Start, s, False)
        End Sub
    End Class

    ''' <summary>Replace 0 finds (the range becomes the match), 1 replaces one, 2 all. ^p is a
    ''' paragraph mark; with MatchWildcards FindText is a .NET regular expression ($1 in ReplaceWith).</summary>
    Public Class Find
        Friend R As Range
        Public Function Execute(Optional FindText As Object = "", Optional MatchCase As Object = False, Optional MatchWholeWord As Object = Nothing, Optional MatchWildcards As Object = False, Optional MatchSoundsLike As Object = Nothing, Optional MatchAllWordForms As Object = Nothing, Optional Forward As Object = Nothing, Optional Wrap As Object = Nothing, Optional Format As Object = Nothing, Optional ReplaceWith As Object = "", Optional Replace As Object = 0) As Boolean
            Dim wild = CBool(MatchWildcards), p = CStr(FindText).Replace("^p", vbCr), with1 = CStr(ReplaceWith)
            Dim ms = New Regex(If(wild, p, Regex.Escape(p)), If(CBool(MatchCase), RegexOptions.None, RegexOptions.IgnoreCase)).Matches(R.Text).Cast(Of Match).Take(If(CInt(Replace) = 2, Integer.MaxValue, 1)).Reverse().ToList()
            For Each m In ms
                If CInt(Replace) = 0 Then R.End = R.Start + m.Index + m.Length : R.Start += m.Index : Exit For
                Dim w = If(wild, m.Result(with1), with1.Replace("^p", vbCr))
                R.Document.Replace(R.Start + m.Index, R.Start + m.Index + m.Length, w)
                R.End += w.Length - m.Length
            Next
            Return ms.Count > 0
        End Function
    End Class

    ''' <summary>A 1-based collection, as Word's are.</summary>
    Public Class Members(Of T)
        Inherits System.Collections.ObjectModel.ReadOnlyCollection(Of T)
        Public Sub New(items As IEnumerable(Of T))
            MyBase.New(items.ToList())
        End Sub
        Default Public Shadows ReadOnly Property Item(Index As Integer) As T
            Get
                Return MyBase.Item(Index - 1)
            End Get
        End Property
    End Class

    Public Class Tables
        Inherits Members(Of Table)
        Private ReadOnly D As Document
        Public Sub New(d As Document, items As IEnumerable(Of Table))
            MyBase.New(items)
            Me.D = d
        End Sub
        ''' <summary>Empty rows at the range, starting a new paragraph.</summary>
        Public Function Add(Range As Range, NumRows As Integer, NumColumns As Integer, Optional DefaultTableBehavior As Object = Nothing, Optional AutoFitBehavior As Object = Nothing) As Table
            Dim s = If(Range.Start > 0 AndAlso D.Text(Range.Start - 1) <> vbCr, vbCr, "")
            Range.Text = s & String.Concat(Enumerable.Repeat(New String(ChrW(7), NumColumns) & vbCr, NumRows))
            Return New Table With {.Range = New Range(D, Range.Start + s.Length, Range.End)}
        End Function
    End Class

    Public Class Table
        Public Property Range As Range
    End Class

    Public Class Section
        Friend D As Document
        Public ReadOnly Property Headers As Members(Of Document)
            Get
                Return New Members(Of Document)({D.Story(0)})
            End Get
        End Property
        Public ReadOnly Property Footers As Members(Of Document)
            Get
                Return New Members(Of Document)({D.Story(1)})
            End Get
        End Property
    End Class

    Public Class Window
        Friend D As Document
        Public ReadOnly Property ActivePane As Window
            Get
                Return Me
            End Get
        End Property
        Public ReadOnly Property Pages As Members(Of Page)
            Get
                Return New Members(Of Page)(D.Text.Split(ChrW(12)).Select(Function(t, i) New Page With {.D = D, .N = i + 1, .T = t}))
            End Get
        End Property
    End Class

    ''' <summary>A page drawn with its header and footer, page numbers shown.</summary>
    Public Class Page
        Friend D As Document, N As Integer, T As String
        Public ReadOnly Property EnhMetaFileBits As Byte()
            Get
                Return D.Draw({D.HeadLine(0, N), ""}.Concat(T.TrimEnd(ChrW(13)).Replace(ChrW(7), " | ").Replace(ChrW(1), "[图片]").Split(ChrW(13))).Concat({"", D.HeadLine(1, N)}).ToArray())
            End Get
        End Property
    End Class

    Public Class Hyperlink
        Inherits Field
        Public Sub New(doc As Document, code As String, start As Integer, [end] As Integer)
            MyBase.New(doc, code, start, [end])
        End Sub
        Public Property Address As String
        ''' <summary>The link goes; its text stays.</summary>
        Public Sub Delete()
            Result.Document.FieldList.Remove(Me)
        End Sub
    End Class

    Public Class InlineShape
        Inherits Field
        Friend File As String
        ''' <summary>file, and width and height when given (else the image's own).</summary>
        Public Sub New(doc As Document, a As String(), at As Integer)
            MyBase.New(doc, "INCLUDEPICTURE """ & a(0) & """", at, at + 1)
            File = a(0)
            Try
                Using img = Image.FromFile(HostPath.ToLocal(File))
                    Width = img.Width : Height = img.Height
                End Using
            Catch
                Width = 100 : Height = 100
            End Try
            If a.Length > 2 Then Width = CSng(Val(a(1))) : Height = CSng(Val(a(2)))
        End Sub
        Public Property Width As Single
        Public Property Height As Single
        Public ReadOnly Property Range As Range
            Get
                Return Result
            End Get
        End Property
        Public Sub Delete()
            Result.Text = ""
        End Sub
    End Class

    Public Class Font
        Public Property Name As String = "宋体"
        Public Property Size As Single = 10.5
        Public Property Color As Integer = -16777216
    End Class

    Public Class ParagraphFormat
        Private ReadOnly _border As New Border
        Public Property LineSpacingRule As Integer
        Public Property LineSpacing As Single = 12
        Public Property CharacterUnitFirstLineIndent As Single
        ''' <summary>Only the bottom border is kept (the line under a header); it is there until removed.</summary>
        Public ReadOnly Property Borders(Optional Index As Object = Nothing) As Border
            Get
                Return _border
            End Get
        End Property
    End Class

    Public Class Border
        Public Property LineStyle As Integer = 1
    End Class

End Namespace
