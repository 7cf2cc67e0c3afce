' Manages named recipient groups in an Excel add-in form. Four parallel list boxes hold one
' recipient per row: List1, a checked list, holds the first field, and List2–List4 hold the other
' three. The group names and the last group in use are stored in the registry value hbgmsjr under
' HKCU\Software\PRIVITOR, joined by "=". Each group's rows are stored in em\<group>.ini beside the
' add-in, with fields separated by " +syrinia+ ". Load and Button1 build the combo from the
' registry and fill the lists, and after that the combo change handler reloads them, guarded by
' compd. Rows come in from worksheet ranges or text files, Command5 writes them back, and Command7
' hands the chosen rows to 分发 through shared arrays.
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Tools.Excel

Public Class 中收人
    ''' <summary>
    ''' Set to "N" while Load and Button1 fill the combo, so the change handler skips loading rows
    ''' that those methods load themselves; it becomes "Y" once they finish.
    ''' </summary>
    Dim compd As String

    ''' <summary>
    ''' Refills the four lists whenever the group changes. A named group reads only its own file,
    ''' while 全部 joins the files of every combo entry from index 1 up and parses the result the same
    ''' way. Because of On Error Resume Next, a missing or unreadable file is passed over and the
    ''' remaining steps still run.
    ''' </summary>
    Private Sub Combo1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Combo1.SelectedIndexChanged
        Dim fzlsd() As String = New String(10000) {}
        Dim fzlsd1() As String = New String(10000) {}
        Dim fzlsd2() As String = New String(10000) {}
        Dim fzlsd3() As String = New String(10000) {}
        On Error Resume Next
        ' An empty combo text falls back to the 全部 entry at index 0; setting the index raises this
        ' handler again.
        If Combo1.Text = "" Then
            Combo1.SelectedIndex = 0
        End If
        Dim i As Long
        Dim m As Long
        Dim fzlzs As Long
        Dim ffgs As String
        Dim ffgss() As String
        Dim wb As String
        Dim path As String = ""
        ' Skipped while compd is "N", so the fill done by Load and Button1 isn't repeated here.
        If compd <> "N" Then
            wb = Combo1.Text
            If wb <> "全部" Then
                ffgs = AppDomain.CurrentDomain.BaseDirectory & "em\" & wb & ".ini"
                path = My.Computer.FileSystem.ReadAllText(ffgs, System.Text.Encoding.Default)
                ' Carriage returns are removed before splitting, so none end up inside a field.
                path = Replace(path, vbCr, "")
                ' Each recipient is four fields: address, name, gender and custom. Every field,
                ' the last one included, is followed by " +syrinia+ ", so the split leaves one
                ' empty tail element. Two recipients give nine elements (UBound 8), and the loop
                ' visits 0 and 4 only.
                ffgss = Split(path, " +syrinia+ ")
                List1.Items.Clear()
                List2.Items.Clear()
                List3.Items.Clear()
                List4.Items.Clear()
                For m = 0 To UBound(ffgss) - 1 Step 4
                    ' Rows whose first field is empty are dropped, and the other three fields are
                    ' taken as they are. A record short of four fields raises an out-of-range
                    ' error that is passed over.
                    If ffgss(m) <> "" Then
                        List1.Items.Add(ffgss(m))
                        List2.Items.Add(ffgss(m + 1))
                        List3.Items.Add(ffgss(m + 2))
                        List4.Items.Add(ffgss(m + 3))
                    End If
                Next
            Else
                ' Index 0 is 全部 itself, so the merge starts at 1. With groups A and B, the text of
                ' em\A.ini and em\B.ini is joined end to end, which parses correctly because each
                ' saved file already ends with a separator.
                fzlzs = Combo1.Items.Count - 1
                For i = 1 To fzlzs
                    ffgs = AppDomain.CurrentDomain.BaseDirectory & "em\" & Combo1.Items(i) & ".ini"
                    path = path & My.Computer.FileSystem.ReadAllText(ffgs, System.Text.Encoding.Default)
                Next
                path = Replace(path, vbCr, "")
                ffgss = Split(path, " +syrinia+ ")
                List1.Items.Clear()
                List2.Items.Clear()
                List3.Items.Clear()
                List4.Items.Clear()
                For m = 0 To UBound(ffgss) - 1 Step 4
                    If ffgss(m) <> "" Then
                        List1.Items.Add(ffgss(m))
                        List2.Items.Add(ffgss(m + 1))
                        List3.Items.Add(ffgss(m + 2))
                        List4.Items.Add(ffgss(m + 3))
                    End If
                Next
            End If
        End If
        ' The count caption is only rewritten when rows exist, so an empty group leaves the
        ' previous count showing.
        If List1.Items.Count > 0 Then
            Frame2.Text = "该组共有" & List1.Items.Count & "个收件人"
        End If
        全选.Text = "全 选"
    End Sub

    Private Sub Command1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Command1.Click
        ' Opens a new, non-modal instance of 中新建组 on each click.
        Dim form As New 中新建组
        form.Show()
    End Sub

    Private Sub Command10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Command10.Click
        Dim path1 As String
        Dim wb As String
        Dim qdlj As String
        On Error Resume Next
        ' Uses the host Excel application's folder picker; an empty selected path leads to a retry
        ' prompt, and Cancel there leaves without copying.
        With Globals.ThisAddIn.Application.FileDialog(Microsoft.Office.Core.MsoFileDialogType.msoFileDialogFolderPicker)
            .Title = "选择保存位置"
            .Show
            qdlj = .SelectedItems(1) & "\"
            If .SelectedItems(1) = "" Then
                Dim intButtonReturnValue As Integer

                intButtonReturnValue = MsgBox("未选择保存位置，是否重新选择？", MsgBoxStyle.Critical + MsgBoxStyle.RetryCancel, "提示")
                If intButtonReturnValue = MsgBoxResult.Retry Then
                    .Show
                    qdlj = .SelectedItems(1) & "\"
                Else
                    Exit Sub
                End If
            End If
        End With
        ' The group shown in the combo is the one exported; for 全部 this is em\全部.ini, not a merge
        ' of the groups.
        wb = Combo1.Text
        path1 = AppDomain.CurrentDomain.BaseDirectory & "em\" & wb & ".ini"
        ' The export is a plain copy of the group file, named after the group with "syrinia.txt"
        ' appended.
        FileCopy(path1, qdlj & wb & "syrinia.txt")
    End Sub

    Private Sub Command2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Command2.Click
        ' Opens 中新添收人 after setting shared values: xzsjr gets "A" and xgsjr gets "B", the reverse
        ' of Command3. fzl and fzlz receive the current group index and the last combo index.
        Dim form As New 中新添收人
        On Error Resume Next
        xzsjr = "A"
        xgsjr = "B"
        fzl = Combo1.SelectedIndex
        fzlz = Combo1.Items.Count - 1
        form.Show()
    End Sub

    Private Sub Command3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Command3.Click
        ' Same as Command2, except that xgsjr is "A" and xzsjr is "B"; that is the only difference
        ' between the two buttons here.
        Dim form As New 中新添收人
        On Error Resume Next
        xgsjr = "A"
        xzsjr = "B"
        fzl = Combo1.SelectedIndex
        fzlz = Combo1.Items.Count - 1
        form.Show()
    End Sub

    ''' <summary>
    ''' Removes the checked rows from all four lists in step, so row i stays aligned across them;
    ''' nothing is written to disk until Command5 saves.
    ''' </summary>
    Private Sub Command4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Command4.Click
        On Error Resume Next
        Dim i As Integer
        Dim lz As Integer
        lz = List1.Items.Count - 1
        ' When every row is checked the lists are simply cleared; this also covers an empty list,
        ' where both counts are zero.
        If List1.CheckedItems.Count = List1.Items.Count Then
            List1.Items.Clear()
            List2.Items.Clear()
            List3.Items.Clear()
            List4.Items.Clear()
        Else
            ' Walks from the bottom so that removing a row never shifts the rows still to be
            ' visited. With rows 1 and 3 of 0..4 checked, row 3 goes first and row 1 keeps its
            ' index.
            For i = lz To 0 Step -1
                If List1.GetItemChecked(i) = True Then
                    List1.Items.RemoveAt(i)
                    List2.Items.RemoveAt(i)
                    List3.Items.RemoveAt(i)
                    List4.Items.RemoveAt(i)
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Saves the current group: the registry value is rebuilt from the combo, then the four lists
    ''' are written to em\&lt;group&gt;.ini, replacing its contents.
    ''' </summary>
    Private Sub Command5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Command5.Click
        On Error Resume Next
        Dim path As String = ""
        Dim p As String = ""
        Dim i As Long
        Dim jl As Long
        Dim m As Long
        ' Each group from index 1 gets a trailing "=", and the shown group name is appended last,
        ' so groups A and B with B shown give "A=B=B". Load treats every piece but the last as a
        ' group and the last one as the group to open.
        For i = 1 To Combo1.Items.Count - 1
            path = path & Combo1.Items(i) & "="
        Next
        Dim wjms As String
        wjms = Combo1.Text
        Dim fzms As String
        fzms = path + wjms
        ' The PRIVITOR key is opened writable and created when absent, so the first save also
        ' creates the key.
        Dim registry As Microsoft.Win32.RegistryKey = My.Computer.Registry.CurrentUser
        Dim ffgs As Microsoft.Win32.RegistryKey = registry.OpenSubKey("Software\PRIVITOR", True)

        If (ffgs Is Nothing) Then
            ffgs = registry.CreateSubKey("Software\PRIVITOR")
        End If
        ffgs.SetValue("hbgmsjr", fzms)
        jl = List1.Items.Count - 1
        ' Every field, the last one included, gets a trailing separator, which is the layout the
        ' readers' Step 4 loops expect; an empty list writes an empty file.
        For m = 0 To jl
            p = p & List1.Items(m) & " +syrinia+ " & List2.Items(m) & " +syrinia+ " & List3.Items(m) & " +syrinia+ " & List4.Items(m) & " +syrinia+ "
        Next
        ' Dir returns an empty string when the em folder is missing, in which case the folder is
        ' created before writing.
        If Dir(AppDomain.CurrentDomain.BaseDirectory & "em", FileAttribute.Directory) = "" Then MkDir(AppDomain.CurrentDomain.BaseDirectory & "em")
        Dim box As String
        box = AppDomain.CurrentDomain.BaseDirectory & "em\" & wjms & ".ini"
        My.Computer.FileSystem.WriteAllText(box, p, False)
        ' Err keeps the last error passed over in this handler, so a failure at any earlier step,
        ' not only the write, suppresses the success message.
        If Err.Number = 0 Then MsgBox("本组数据___保存成功！")
    End Sub

    ''' <summary>
    ''' Appends recipients from a worksheet range. The form hides while Excel's InputBox with Type 8
    ''' lets the user pick cells. The first column of the range fills List1, and up to three further
    ''' columns fill List2–List4.
    ''' </summary>
    Private Sub Command6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Command6.Click
        Dim i As Long
        Dim n As Long
        Dim ls As Long
        Dim hs As Long
        Dim hs1 As Long
        Dim lz As Long
        Dim lz1 As Long
        Dim sjrmz As String
        Dim sjrmz1 As String
        Dim sjrmz2 As String
        Dim sjrmz3 As String
        On Error Resume Next
        Me.Hide()
        ' Alerts stay off while the range is read and are turned back on at the end, when the form
        ' is also shown again.
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Dim shuru As Range
        shuru = Globals.ThisAddIn.Application.InputBox("选择单元格区域", "选择单元格区域", Globals.ThisAddIn.Application.Selection.Address, , , , , 8)
        Dim wb As String
        Dim sht As String
        Dim sta As String
        ' The sheet named by the range is looked up in the active workbook, activated, and the
        ' range selected, so the Selection reads below describe the chosen cells.
        wb = Globals.ThisAddIn.Application.ActiveWorkbook.Name
        sht = shuru.Parent.Name
        sta = shuru.Address(ReferenceStyle:=Microsoft.Office.Interop.Excel.XlReferenceStyle.xlA1)
        Globals.ThisAddIn.Application.Workbooks(wb).Sheets(sht).Activate()
        Globals.ThisAddIn.Application.Range(sta).Select()
        hs1 = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.EntireRow.rows.Count
        hs = Globals.ThisAddIn.Application.Selection.Row '行数
        lz = Globals.ThisAddIn.Application.Selection.Column '列数
        n = Globals.ThisAddIn.Application.Selection.rows.Count '行数
        ls = Globals.ThisAddIn.Application.Selection.Columns.Count '列数
        ' A selection of more than 65532 rows, such as a whole column, is cut to the used range's
        ' row count. Picking A:D therefore reads rows 1 up to that count instead of over a million
        ' cells.
        If n > 65532 Then
            lz1 = hs1
        Else
            lz1 = hs + n - 1
        End If
        For i = hs To lz1
            ' Rows with an empty first cell are skipped, and each row kept gets a value in every
            ' list so the four stay aligned.
            If Globals.ThisAddIn.Application.Cells(i, lz).Value <> "" Then
                List1.Items.Add(Globals.ThisAddIn.Application.Cells(i, lz).Value)
                If ls > 1 Then
                    sjrmz1 = Globals.ThisAddIn.Application.Cells(i, lz + 1).Value
                    ' Empty cells become a single space, and columns beyond the selection's width
                    ' are filled with a space too.
                    If sjrmz1 = "" Then
                        sjrmz1 = " "
                    End If
                    List2.Items.Add(sjrmz1)
                Else
                    List2.Items.Add(" ")
                End If
                If ls > 2 Then
                    sjrmz2 = Globals.ThisAddIn.Application.Cells(i, lz + 2).Value
                    If sjrmz2 = "" Then
                        sjrmz2 = " "
                    End If
                    List3.Items.Add(sjrmz2)
                Else
                    List3.Items.Add(" ")
                End If
                If ls > 3 Then
                    sjrmz3 = Globals.ThisAddIn.Application.Cells(i, lz + 3).Value
                    If sjrmz3 = "" Then
                        sjrmz3 = " "
                    End If
                    List4.Items.Add(sjrmz3)
                Else
                    List4.Items.Add(" ")
                End If
            End If
        Next
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Me.Show()
    End Sub

    ''' <summary>
    ''' Passes recipients to the 分发 form. It saves the group list to the registry as Command5 does,
    ''' but without writing the group file. It then copies the chosen rows into the shared arrays
    ''' arsjr1–arsjr4 from index 1, with sjrzs as the count, and puts their first fields,
    ''' comma-joined, into 分发's Text3.
    ''' </summary>
    Private Sub Command7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Command7.Click
        On Error Resume Next
        ' The arrays are redimensioned on every click, so earlier contents are dropped; index 0
        ' stays unused and the upper bound is 10000.
        ReDim arsjr1(10000)
        ReDim arsjr2(10000)
        ReDim arsjr3(10000)
        ReDim arsjr4(10000)
        Dim path As String = ""
        Dim p As String = ""
        Dim gfpsjr As String
        Dim i As Long
        Dim jl As Long
        Dim m As Long
        For i = 1 To Combo1.Items.Count - 1
            path = path & Combo1.Items(i) & "="
        Next
        Dim wjms As String
        wjms = Combo1.Text
        Dim fzms As String
        fzms = path + wjms
        Dim registry As Microsoft.Win32.RegistryKey = My.Computer.Registry.CurrentUser
        Dim ffgs As Microsoft.Win32.RegistryKey = registry.OpenSubKey("Software\PRIVITOR", True)

        If (ffgs Is Nothing) Then
            ffgs = registry.CreateSubKey("Software\PRIVITOR")
        End If
        ffgs.SetValue("hbgmsjr", fzms)
        jl = List1.Items.Count - 1
        sjrzs = 0
        ' Checked rows are gathered only when List1 also has a selected item, which a row click
        ' provides.
        If List1.SelectedItems.Count > 0 Then
            For m = 0 To jl
                If List1.GetItemChecked(m) = True Then
                    sjrzs = sjrzs + 1
                    arsjr1(sjrzs) = List1.Items(m)
                    p = p & List1.Items(m) & ","
                    arsjr2(sjrzs) = List2.Items(m)
                    arsjr3(sjrzs) = List3.Items(m)
                    arsjr4(sjrzs) = List4.Items(m)
                End If
            Next
        End If
        ' If nothing was gathered, every row is taken instead. With three rows and none checked,
        ' sjrzs ends at 3 and p holds three first fields, each followed by a comma.
        If p = "" Then
            For m = 0 To jl
                sjrzs = sjrzs + 1
                arsjr1(sjrzs) = List1.Items(m)
                p = p & List1.Items(m) & ","
                arsjr2(sjrzs) = List2.Items(m)
                arsjr3(sjrzs) = List3.Items(m)
                arsjr4(sjrzs) = List4.Items(m)
            Next
        End If
        ' Drops the trailing comma, so "a,b," becomes "a,b". With no rows, Len(p) - 1 is -1, and
        ' the error from Left is passed over.
        gfpsjr = Strings.Left(p, Len(p) - 1)
        Module1.分发.Text3.Text = gfpsjr
        Module1.分发.Show()
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Appends rows parsed from a text file in the group format. GetOpenFilename returns False when
    ''' cancelled, hence the type check, and one retry is offered.
    ''' </summary>
    Private Sub Command8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Command8.Click
        On Error Resume Next
        Dim sfbc As Object
        Dim wex As String
        Dim shuzu1() As String
        Dim flagsr As String
        Dim i As Long
        sfbc = Globals.ThisAddIn.Application.GetOpenFilename("文本文件,*.txt;*.ini,任意文件,*.*", , "选择要导入的文件", , False)
        Dim tn As String
        tn = TypeName(sfbc)
        If tn = "Boolean" Then
            If MsgBox("未选择文件，是否重新选择？", MsgBoxStyle.Critical + MsgBoxStyle.RetryCancel, "提示") <> MsgBoxResult.Retry Then Exit Sub
            sfbc = Globals.ThisAddIn.Application.GetOpenFilename("文本文件,*.txt;*.ini,任意文件,*.*", , "选择要导入的文件", , False)
        End If
        wex = sfbc
        flagsr = My.Computer.FileSystem.ReadAllText(wex, System.Text.Encoding.Default)
        ' Unlike the group loaders, this does not remove carriage returns first, so a CR in the
        ' file stays inside the field it falls in.
        shuzu1 = Split(flagsr, " +syrinia+ ")
        For i = 0 To UBound(shuzu1) - 1 Step 4
            If shuzu1(i) <> "" Then
                List1.Items.Add(shuzu1(i))
                List2.Items.Add(shuzu1(i + 1))
                List3.Items.Add(shuzu1(i + 2))
                List4.Items.Add(shuzu1(i + 3))
            End If
        Next
    End Sub

    ''' <summary>
    ''' Removes the shown group from the combo only; 全部 can't be removed. The group's file and the
    ''' registry list are untouched until Command5 or Command7 writes the list again.
    ''' </summary>
    Private Sub Command9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Command9.Click
        On Error Resume Next
        Dim ifz As Long
        ifz = Combo1.SelectedIndex
        If Combo1.Items.Item(ifz) <> "全部" Then
            Combo1.Items.RemoveAt(ifz)
            List1.Items.Clear()
            List2.Items.Clear()
            List3.Items.Clear()
            List4.Items.Clear()
            ' Selecting the same index shows the group that moved up into it and fires the change
            ' handler to load it. If the removed group was the last one, that index is out of
            ' range and the error is passed over; the check below then falls back to 全部 when the
            ' combo text is empty.
            Combo1.SelectedIndex = ifz
        Else
            MsgBox("本组不可删除！")
        End If
        If Combo1.Text = "" Then
            Combo1.SelectedIndex = 0
        End If
    End Sub

    Private Sub 中收人_FormClosing(ByVal sender As Object, ByVal e As Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Closing only hides the form and cancels the close, so the instance and its lists stay
        ' alive for the next Show.
        Me.Hide()
        e.Cancel = True
    End Sub

    ''' <summary>
    ''' Builds the combo from the registry list and loads the last-used group's rows directly, with
    ''' compd at "N" so the change handler doesn't load them a second time.
    ''' </summary>
    Private Sub 中收人_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error Resume Next
        Dim i As Long
        Dim fzlms As String
        Dim fzms As String
        Dim n As Long
        Dim wb As String
        Dim path As String
        Dim path1 As String
        Dim ffgss() As String
        Dim ffgs As String
        compd = "N"
        Combo1.Items.Add("全部")
        Dim registry As Microsoft.Win32.RegistryKey = My.Computer.Registry.CurrentUser
        Dim ffgsm As Microsoft.Win32.RegistryKey = registry.OpenSubKey("Software\PRIVITOR")
        fzms = ffgsm.GetValue("hbgmsjr")
        fzlms = fzms
        Dim gfpfzs() As String
        ' Every piece but the last is a group name, and the last names the group to open, so
        ' "A=B=B" gives combo entries 全部, A and B and opens B. With no stored value, only 全部 is
        ' listed, and it becomes the group shown.
        gfpfzs = Split(fzlms, "=")
        For i = 0 To UBound(gfpfzs) - 1
            If gfpfzs(i) <> "" Then
                Combo1.Items.Add(gfpfzs(i))
            End If
        Next
        Combo1.SelectedIndex = 0
        wb = gfpfzs(UBound(gfpfzs))
        If wb = "" Then
            wb = "全部"
        End If
        ' Setting Text selects the matching entry, and reading it back gives the name used for the
        ' path. For 全部 this reads em\全部.ini as one file rather than merging the groups as the
        ' change handler does.
        Combo1.Text = wb
        wb = Combo1.Text
        path = AppDomain.CurrentDomain.BaseDirectory & "em\" & wb & ".ini"
        path1 = My.Computer.FileSystem.ReadAllText(path, System.Text.Encoding.Default)
        path1 = Replace(path1, vbCr, "")
        ffgss = Split(path1, " +syrinia+ ")
        For n = 0 To UBound(ffgss) - 1 Step 4
            If ffgss(n) <> "" Then
                List1.Items.Add(ffgss(n))
                List2.Items.Add(ffgss(n + 1))
                List3.Items.Add(ffgss(n + 2))
                List4.Items.Add(ffgss(n + 3))
            End If
        Next
        ' From here on, combo changes reload the lists.
        compd = "Y"
        If List1.Items.Count > 0 Then
            Frame2.Text = "该组共有" & List1.Items.Count & "个收件人"
        End If
    End Sub

    ''' <summary>
    ''' Keeps the four lists acting as one table. After updating List1's check mark, the other lists
    ''' select the same index, all four scroll so that row sits at the top, and the count caption is
    ''' refreshed.
    ''' </summary>
    Private Sub List1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles List1.Click
        On Error Resume Next
        Dim i As Long
        i = List1.SelectedIndex
        If List1.CheckedItems(i) = False Then
            List1.SetItemChecked(i, True)
        Else
            List1.SetItemChecked(i, False)
        End If
        List2.SelectedIndex = i
        List3.SelectedIndex = i
        List4.SelectedIndex = i
        List1.TopIndex = List1.SelectedIndex
        List2.TopIndex = List1.SelectedIndex
        List3.TopIndex = List1.SelectedIndex
        List4.TopIndex = List1.SelectedIndex
        If List1.Items.Count > 0 Then
            Frame2.Text = "该组共有" & List1.Items.Count & "个收件人"
        End If
    End Sub

    ''' <summary>
    ''' Clicking a row in List2 always checks the matching List1 row and lines the other lists up to
    ''' it, without unchecking anything.
    ''' </summary>
    Private Sub List2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles List2.Click
        On Error Resume Next
        Dim i As Long
        i = List2.SelectedIndex
        List1.SetItemChecked(i, True)
        List1.SelectedIndex = i
        List3.SelectedIndex = i
        List4.SelectedIndex = i
        List1.TopIndex = List2.SelectedIndex
        List2.TopIndex = List2.SelectedIndex
        List3.TopIndex = List2.SelectedIndex
        List4.TopIndex = List2.SelectedIndex
    End Sub

    ''' <summary>
    ''' Mirrors List2_Click, with List3's row as the source.
    ''' </summary>
    Private Sub List3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles List3.Click
        On Error Resume Next
        Dim i As Long
        i = List3.SelectedIndex
        List1.SetItemChecked(i, True)
        List1.SelectedIndex = i
        List2.SelectedIndex = i
        List4.SelectedIndex = i
        List1.TopIndex = List3.SelectedIndex
        List2.TopIndex = List3.SelectedIndex
        List3.TopIndex = List3.SelectedIndex
        List4.TopIndex = List3.SelectedIndex
    End Sub

    ''' <summary>
    ''' Mirrors List2_Click, with List4's row as the source.
    ''' </summary>
    Private Sub List4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles List4.Click
        On Error Resume Next
        Dim i As Long
        i = List4.SelectedIndex
        List1.SetItemChecked(i, True)
        List1.SelectedIndex = i
        List2.SelectedIndex = i
        List3.SelectedIndex = i
        List1.TopIndex = List4.SelectedIndex
        List2.TopIndex = List4.SelectedIndex
        List3.TopIndex = List4.SelectedIndex
        List4.TopIndex = List4.SelectedIndex
    End Sub

    ''' <summary>
    ''' Toggles the caption first, then uses the new caption to decide: switching to 全 清 checks
    ''' every row, and switching back to 全 选 clears them all. The combo change handler resets the
    ''' caption to 全 选.
    ''' </summary>
    Private Sub 全选_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 全选.Click
        On Error Resume Next
        Dim lzs As Integer
        Dim i As Integer
        lzs = List1.Items.Count - 1
        If 全选.Text = "全 选" Then
            全选.Text = "全 清"
        Else
            全选.Text = "全 选"
        End If
        For i = 0 To lzs
            If 全选.Text = "全 清" Then
                List1.SetItemChecked(i, True)
            Else
                List1.SetItemChecked(i, False)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Clears the combo and lists, then reloads everything as Load does, so unsaved edits on this
    ''' form are discarded. It then shows 分发 and hides this form, without filling the shared arsjr
    ''' arrays.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        On Error Resume Next
        Dim i As Long
        Dim fzlms As String
        Dim fzms As String
        Dim n As Long
        Dim wb As String
        Dim path As String
        Dim path1 As String
        Dim ffgss() As String
        Dim ffgs As String
        Combo1.Items.Clear()
        List1.Items.Clear()
        List2.Items.Clear()
        List3.Items.Clear()
        List4.Items.Clear()
        compd = "N"
        Combo1.Items.Add("全部")
        Dim registry As Microsoft.Win32.RegistryKey = My.Computer.Registry.CurrentUser
        Dim ffgsm As Microsoft.Win32.RegistryKey = registry.OpenSubKey("Software\PRIVITOR")
        fzms = ffgsm.GetValue("hbgmsjr")
        fzlms = fzms
        Dim gfpfzs() As String
        gfpfzs = Split(fzlms, "=")
        For i = 0 To UBound(gfpfzs) - 1
            If gfpfzs(i) <> "" Then
                Combo1.Items.Add(gfpfzs(i))
            End If
        Next
        Combo1.SelectedIndex = 0
        wb = gfpfzs(UBound(gfpfzs))
        If wb = "" Then
            wb = "全部"
        End If
        Combo1.Text = wb
        wb = Combo1.Text
        path = AppDomain.CurrentDomain.BaseDirectory & "em\" & wb & ".ini"
        path1 = My.Computer.FileSystem.ReadAllText(path, System.Text.Encoding.Default)
        path1 = Replace(path1, vbCr, "")
        ffgss = Split(path1, " +syrinia+ ")
        For n = 0 To UBound(ffgss) - 1 Step 4
            If ffgss(n) <> "" Then
                List1.Items.Add(ffgss(n))
                List2.Items.Add(ffgss(n + 1))
                List3.Items.Add(ffgss(n + 2))
                List4.Items.Add(ffgss(n + 3))
            End If
        Next
        compd = "Y"
        If List1.Items.Count > 0 Then
            Frame2.Text = "该组共有" & List1.Items.Count & "个收件人"
        End If
        Module1.分发.Show()
        Me.Hide()
    End Sub
End Class
