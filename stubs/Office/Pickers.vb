' Part of the Office stand-in: the host's file and folder pickers and InputBox, as small
' Windows Forms dialogs that answer Windows-style paths. A test queues answers in Answers
' instead of clicking: each dialog takes the next one (Nothing = cancelled).
Namespace Interop.Excel

    Public Module Pickers
        Public ReadOnly Answers As New Queue(Of Object)

        ''' <summary>The files chosen, Windows-style, or Nothing when cancelled.</summary>
        Public Function PickFiles(title As String, filter As String, multi As Boolean, Optional folder As String = "") As String()
            If Answers.Count > 0 Then
                Dim a = Answers.Dequeue()
                If a Is Nothing Then Return Nothing
                Return If(TypeOf a Is String, New String() {CStr(a)}, CType(a, String()))
            End If
            Using d As New OpenFileDialog With {.Title = title, .Multiselect = multi, .Filter = filter, .InitialDirectory = HostPath.ToLocal(folder)}
                If d.ShowDialog() <> DialogResult.OK Then Return Nothing
                Return d.FileNames.Select(Function(f) HostPath.ToHost(f)).ToArray()
            End Using
        End Function

        Public Function PickFolder(title As String) As String
            If Answers.Count > 0 Then Return CStr(Answers.Dequeue())
            Using d As New FolderBrowserDialog With {.Description = title}
                If d.ShowDialog() <> DialogResult.OK Then Return Nothing
                Return HostPath.ToHost(d.SelectedPath)
            End Using
        End Function

        Public Function Ask(prompt As String, title As String, answer As String) As String
            If Answers.Count > 0 Then Return CStr(Answers.Dequeue())
            Return Microsoft.VisualBasic.Interaction.InputBox(prompt, title, answer)
        End Function

        ''' <summary>"文本文件,*.txt;*.ini,任意文件,*.*" in Excel's form to the dialog's "a|b" form.</summary>
        Public Function DialogFilter(excelFilter As String) As String
            If String.IsNullOrEmpty(excelFilter) Then Return ""
            Return String.Join("|", excelFilter.Split(","c))
        End Function
    End Module

    Partial Public Class Application
        ''' <summary>The chosen path (an array when MultiSelect), or False when cancelled.</summary>
        Public Function GetOpenFilename(Optional FileFilter As Object = Nothing, Optional FilterIndex As Object = Nothing, Optional Title As Object = Nothing, Optional ButtonText As Object = Nothing, Optional MultiSelect As Object = False) As Object
            ' FilterIndex and ButtonText are ignored here; in Excel, FilterIndex chooses which
            ' filter the dialog starts on.
            Dim files = PickFiles(CStr(If(Title, "打开")), DialogFilter(CStr(FileFilter)), CBool(MultiSelect))
            If files Is Nothing Then Return False
            If CBool(MultiSelect) Then
                Dim arr = Array.CreateInstance(GetType(Object), New Integer() {files.Length}, New Integer() {1})
                For i = 0 To files.Length - 1
                    arr.SetValue(files(i), i + 1)
                Next
                Return arr
            End If
            Return files(0)
        End Function

        Public ReadOnly Property FileDialog(fileDialogType As Core.MsoFileDialogType) As FileDialog
            Get
                Return New FileDialog(fileDialogType)
            End Get
        End Property

        ''' <summary>Type 8 answers a Range of the active sheet; False when cancelled.</summary>
        Public Function InputBox(Prompt As String, Optional Title As Object = Nothing, Optional [Default] As Object = Nothing, Optional Left As Object = Nothing, Optional Top As Object = Nothing, Optional HelpFile As Object = Nothing, Optional HelpContextID As Object = Nothing, Optional Type As Object = Nothing) As Object
            Dim answer = Ask(Prompt, CStr(If(Title, "输入")), CStr(If([Default], "")))
            If String.IsNullOrEmpty(answer) Then Return False
            ' Any Type but 8 gives the typed text unchanged here, while Excel converts it to the
            ' type asked for and checks it, with Type 1 giving a number; Left and Top are ignored
            ' too.
            If Type IsNot Nothing AndAlso CInt(Type) = 8 Then Return Sheet.Range(answer)
            Return answer
        End Function
    End Class

    Partial Public Class FileDialog
        Private ReadOnly _kind As Core.MsoFileDialogType
        Private _chosen As String() = {}
        Public Sub New(kind As Core.MsoFileDialogType)
            _kind = kind
        End Sub
        Public Property Title As String = ""
        Public Property AllowMultiSelect As Boolean
        Public ReadOnly Property SelectedItems As FileDialogSelectedItems
            Get
                Return New FileDialogSelectedItems(_chosen)
            End Get
        End Property
        ''' <summary>-1 when chosen, 0 when cancelled.</summary>
        Public Function Show() As Integer
            If _kind = Core.MsoFileDialogType.msoFileDialogFolderPicker Then
                Dim folder = PickFolder(Title)
                _chosen = If(folder Is Nothing, New String() {}, New String() {folder})
            Else
                ' Every kind but the folder picker opens a file-open dialog here,
                ' msoFileDialogSaveAs included, whereas Office shows a save dialog for that kind.
                _chosen = If(PickFiles(Title, Filters.Text(), AllowMultiSelect, InitialFileName), New String() {})
            End If
            Return If(_chosen.Length > 0, -1, 0)
        End Function
    End Class

    Public Class FileDialogSelectedItems
        Implements IEnumerable
        Private ReadOnly _items As String()
        Public Sub New(items As String())
            _items = items
        End Sub
        Public ReadOnly Property Count As Integer
            Get
                Return _items.Length
            End Get
        End Property
        ''' <summary>1-based; an item not chosen reads as empty text.</summary>
        Default Public ReadOnly Property Item(index As Integer) As String
            Get
                ' Office raises an error for an index out of range instead.
                Return If(index >= 1 AndAlso index <= _items.Length, _items(index - 1), "")
            End Get
        End Property
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _items.GetEnumerator()
        End Function
    End Class

End Namespace
