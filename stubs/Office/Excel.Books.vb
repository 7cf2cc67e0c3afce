' Part of the Excel stand-in: sheet names as Excel allows them, copying and moving sheets,
' pictures (shapes that remember an image file, exported through a chart) and printing.
Namespace Interop.Excel

    Partial Public Class Worksheet
        Private _name As String
        Private ReadOnly _shapes As New Shapes()

        ''' <summary>Excel refuses empty names, : \ / ? * [ ], more than 31 characters and a name in use.</summary>
        Public Property Name As String
            Get
                Return _name
            End Get
            Set(value As String)
                ' Unlike Excel, this accepts a name that begins or ends with an apostrophe.
                If value = "" OrElse value.Length > 31 OrElse value.IndexOfAny(":\/?*[]".ToCharArray()) >= 0 OrElse Taken(_book, value, Me) Then Throw New System.Runtime.InteropServices.COMException("工作表名称无效: " & value)
                _name = value
                Application.RaiseChanged()
            End Set
        End Property

        Private Shared Function Taken(book As Workbook, name As String, Optional self As Worksheet = Nothing) As Boolean
            Return book.Worksheets.Cast(Of Worksheet).Any(Function(s) s IsNot self AndAlso String.Equals(s.Name, name, StringComparison.OrdinalIgnoreCase))
        End Function

        Public ReadOnly Property Shapes As Shapes
            Get
                Return _shapes
            End Get
        End Property

        ''' <summary>A copy with cells and pictures before or after a sheet, or alone in a new workbook; named "name (2)" when taken.</summary>
        Public Sub Copy(Optional Before As Object = Nothing, Optional After As Object = Nothing)
            Dim book = If(CType(If(Before, After), Worksheet)?.Parent, New Workbook(Application, "工作簿" & (Application.Workbooks.Count + 1)))
            Dim n = Name, i = 1
            Do While Taken(book, n)
                i += 1
                n = Left(Name, 31 - Len(" (" & i & ")")) & " (" & i & ")"
            Loop
            If book.Worksheets.Count = 0 Then Application.Workbooks.Attach(book)
            Dim c = book.Worksheets.Add(Before, After)
            c.Name = n
            Dim clone = GetType(Cell).GetMethod("MemberwiseClone", System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.Instance)
            For Each kv In CellMap
                c.CellMap(kv.Key) = CType(clone.Invoke(kv.Value, Nothing), Cell)
            Next
            For Each p As Shape In Shapes
                c.Shapes.AddPicture(p.File, False, True, 0, 0, 100, 100).Name = p.Name
            Next
        End Sub

        ''' <summary>Moves the sheet before or after another sheet of its workbook.</summary>
        Public Sub Move(Optional Before As Object = Nothing, Optional After As Object = Nothing)
            ' With neither Before nor After, t is Nothing and t.Index fails here, whereas Excel
            ' moves the sheet into a new workbook.
            Dim t As Worksheet = If(Before, After)
            If t Is Me Then Return
            _book.Worksheets.Move(Me, t.Index - If(Index < t.Index, 2, 1) + If(After Is Nothing, 0, 1))
        End Sub

        Public Function ChartObjects() As ChartObjects
            ' Each call returns a new, empty collection and keeps nowhere the charts added to it,
            ' whereas Excel returns the sheet's own charts.
            Return New ChartObjects()
        End Function
    End Class

    Public Class Shapes
        Implements IEnumerable
        Private ReadOnly _items As New List(Of Shape)
        Public ReadOnly Property Count As Integer
            Get
                Return _items.Count
            End Get
        End Property
        Default Public ReadOnly Property Item(Index As Object) As Shape
            Get
                ' A name that is not found gives Nothing here, whereas Excel throws.
                If TypeOf Index Is String Then Return _items.Find(Function(s) s.Name = CStr(Index))
                Return _items(CInt(Index) - 1)
            End Get
        End Property
        ''' <summary>A picture of the image file (its path as given, Windows-style or not).</summary>
        Public Function AddPicture(Filename As String, LinkToFile As Object, SaveWithDocument As Object, Left As Single, Top As Single, Width As Single, Height As Single) As Shape
            ' Position, size and the link flags are ignored and the file is not checked, whereas
            ' Excel places the picture and fails on a missing file.
            Dim n = 1
            Do While _items.Exists(Function(s) s.Name = "图片 " & n)
                n += 1
            Loop
            Dim p As New Shape(Me) With {.File = Filename, .Name = "图片 " & n}
            _items.Add(p)
            Return p
        End Function
        Friend Sub Remove(p As Shape)
            _items.Remove(p)
        End Sub
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _items.ToList().GetEnumerator()
        End Function
    End Class

    Public Class Shape
        Private ReadOnly _owner As Shapes
        Friend File As String
        Friend Shared Copied As String
        Public Sub New(owner As Shapes)
            _owner = owner
        End Sub
        Public Property Name As String
        Public Sub Delete()
            _owner.Remove(Me)
        End Sub
        ''' <summary>Puts the picture on the stand-in's clipboard, for Chart.Paste.</summary>
        Public Sub CopyPicture(Optional Appearance As Object = Nothing, Optional Format As Object = Nothing)
            Copied = File
        End Sub
    End Class

    Public Class ChartObjects
        Public Function Add(Left As Double, Top As Double, Width As Double, Height As Double) As ChartObject
            Return New ChartObject()
        End Function
    End Class

    Public Class ChartObject
        Public ReadOnly Property Chart As New Chart()
        Public Sub Delete()
        End Sub
    End Class

    ''' <summary>A chart holding a pasted picture; Export saves that picture in the file's format.</summary>
    Public Class Chart
        Private _picture As String
        Public Sub Paste(Optional Type As Object = Nothing)
            _picture = Shape.Copied
        End Sub
        Public Function Export(Filename As String, Optional FilterName As Object = Nothing, Optional Interactive As Object = Nothing) As Boolean
            Dim target = HostPath.ToLocal(Filename)
            Dim ext = IO.Path.GetExtension(target).ToLowerInvariant()
            Dim format = If(ext = ".jpg" OrElse ext = ".jpeg", Imaging.ImageFormat.Jpeg, If(ext = ".bmp", Imaging.ImageFormat.Bmp, If(ext = ".gif", Imaging.ImageFormat.Gif, Imaging.ImageFormat.Png)))
            Using img = Image.FromFile(HostPath.ToLocal(_picture))
                img.Save(target, format)
            End Using
            Return True
        End Function
    End Class

    Partial Public Class Workbook
        ''' <summary>One job on the stand-in printer; each sheet prints as one page.</summary>
        Public Sub PrintOut(Optional From As Object = Nothing, Optional [To] As Object = Nothing, Optional Copies As Object = Nothing)
            ' Copies is ignored here.
            Dim a = If(From Is Nothing, 1, CInt(From)), b = If([To] Is Nothing, Worksheets.Count, CInt([To]))
            Printer.Log(If(FullName, Name), If(a = b, CStr(a), a & "-" & b), 1)
        End Sub
    End Class

End Namespace
