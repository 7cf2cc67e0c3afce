' Part of the Office stand-in: the scripting classes that the add-ins make by ProgId with
' CreateObject. There is no COM here; Visual Basic's runtime on Mono makes the class of the
' program whose ProgId attribute fits the name (case ignored).
Namespace Scripting

    ''' <summary>Scripting.Dictionary: keys in the order added; reading a missing key adds it, empty.</summary>
    <System.Runtime.InteropServices.ProgId("Scripting.Dictionary")>
    Public Class Dictionary
        Private ReadOnly _keys As New List(Of Object), _items As New System.Collections.Generic.Dictionary(Of Object, Object)
        Public Sub Add(Key As Object, Item As Object)
            If Exists(Key) Then Throw New ArgumentException("该关键字已经与该集合的一个元素相关联")
            _keys.Add(Key)
            _items(Key) = Item
        End Sub
        Public Function Exists(Key As Object) As Boolean
            Return _items.ContainsKey(Key)
        End Function
        Default Public Property Item(Key As Object) As Object
            Get
                If Not Exists(Key) Then Add(Key, Nothing)
                Return _items(Key)
            End Get
            Set(value As Object)
                If Not Exists(Key) Then _keys.Add(Key)
                _items(Key) = value
            End Set
        End Property
        Public ReadOnly Property Count As Integer
            Get
                Return _keys.Count
            End Get
        End Property
        Public Function Keys() As Object()
            Return _keys.ToArray()
        End Function
        Public Function Items() As Object()
            Return _keys.ConvertAll(Function(k) _items(k)).ToArray()
        End Function
        Public Sub Remove(Key As Object)
            ' A key not in the dictionary is passed over silently here; Scripting.Dictionary
            ' raises an error for it.
            _keys.Remove(Key)
            _items.Remove(Key)
        End Sub
        Public Sub RemoveAll()
            _keys.Clear()
            _items.Clear()
        End Sub
    End Class

    ''' <summary>VBScript.RegExp, handing on to System.Text.RegularExpressions.</summary>
    <System.Runtime.InteropServices.ProgId("VBScript.RegExp")>
    Public Class RegExp
        Public Property Pattern As String = ""
        Public Property [Global] As Boolean
        Public Property IgnoreCase As Boolean
        Public Property MultiLine As Boolean
        Private Function Regex() As System.Text.RegularExpressions.Regex
            ' Patterns follow .NET's regular expression syntax here, which accepts constructs such
            ' as lookbehind that VBScript's engine rejects.
            Return New System.Text.RegularExpressions.Regex(Pattern, If(IgnoreCase, System.Text.RegularExpressions.RegexOptions.IgnoreCase, 0) Or If(MultiLine, System.Text.RegularExpressions.RegexOptions.Multiline, 0))
        End Function
        Public Function Test(SourceString As String) As Boolean
            Return Regex().IsMatch(SourceString)
        End Function
        ''' <summary>Every match when Global, else the first only.</summary>
        Public Function Execute(SourceString As String) As MatchCollection
            Dim found = Regex().Matches(SourceString).Cast(Of System.Text.RegularExpressions.Match)()
            Return New MatchCollection(found.Take(If([Global], Integer.MaxValue, 1)).Select(Function(m) New Match(m)))
        End Function
        Public Function Replace(SourceString As String, ReplaceString As Object) As String
            ' ReplaceString goes through .NET substitution, so ${name} for a named group works
            ' here, which VBScript does not accept.
            Return Regex().Replace(SourceString, CStr(ReplaceString), If([Global], -1, 1))
        End Function
    End Class

    Public Class MatchCollection
        Implements IEnumerable
        Private ReadOnly _list As List(Of Object)
        Public Sub New(items As IEnumerable(Of Object))
            _list = items.ToList()
        End Sub
        Public ReadOnly Property Count As Integer
            Get
                Return _list.Count
            End Get
        End Property
        ''' <summary>Counted from 0, as in VBScript.</summary>
        Default Public ReadOnly Property Item(Index As Integer) As Object
            Get
                Return _list(Index)
            End Get
        End Property
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _list.GetEnumerator()
        End Function
    End Class

    Public Class Match
        Private ReadOnly _m As System.Text.RegularExpressions.Match
        Public Sub New(m As System.Text.RegularExpressions.Match)
            _m = m
        End Sub
        Public ReadOnly Property Value As String
            Get
                Return _m.Value
            End Get
        End Property
        Public ReadOnly Property FirstIndex As Integer
            Get
                Return _m.Index
            End Get
        End Property
        Public ReadOnly Property Length As Integer
            Get
                Return _m.Length
            End Get
        End Property
        ''' <summary>The groups' texts, the first group at 0.</summary>
        Public ReadOnly Property SubMatches As MatchCollection
            Get
                Return New MatchCollection(_m.Groups.Cast(Of System.Text.RegularExpressions.Group)().Skip(1).Select(Function(g) CObj(g.Value)))
            End Get
        End Property
    End Class

End Namespace
