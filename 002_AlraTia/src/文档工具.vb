''' <summary>What the document windows share: choosing documents or a folder, checking numbers.
''' Each refuses with a message.</summary>
Module 文档工具
    ''' <summary>The documents chosen in a file dialog, or Nothing when none is chosen.</summary>
    Function 选择文档() As Object
        Dim fd = Globals.ThisAddIn.Application.FileDialog(Microsoft.Office.Core.MsoFileDialogType.msoFileDialogFilePicker)
        fd.AllowMultiSelect = True
        fd.Title = "选择文档"
        If fd.Show() = 0 Then
            MsgBox("请选择文档！")
            Return Nothing
        End If
        Return fd.SelectedItems
    End Function

    ''' <summary>Opens each chosen document, hands it to act, saves it when asked and closes it.</summary>
    Function 每个文档(act As Action(Of Microsoft.Office.Interop.Word.Document), save As Boolean) As Boolean
        Dim fs = 选择文档()
        If fs Is Nothing Then Return False
        For Each f In fs
            Dim d = Globals.ThisAddIn.Application.Documents.Open(f)
            act(d)
            d.Close(If(save, -1, 0))
        Next
        Return True
    End Function

    ''' <summary>The chosen folder ending in \, or "" when none is chosen.</summary>
    Function 选择文件夹() As String
        Dim fd = Globals.ThisAddIn.Application.FileDialog(Microsoft.Office.Core.MsoFileDialogType.msoFileDialogFolderPicker)
        fd.Title = "选择文件夹"
        If fd.Show() = 0 Then
            MsgBox("请选择文件夹！")
            Return ""
        End If
        Return fd.SelectedItems(1) & "\"
    End Function

    Function 是数字(ParamArray t() As String) As Boolean
        For Each x In t
            If Not IsNumeric(x) Then
                MsgBox("请输入数字！")
                Return False
            End If
        Next
        Return True
    End Function
End Module
