''' <summary>Windows under test: their controls by name, and answers to the modal ones they open.</summary>
Public Module Screens
    ''' <summary>
    ''' Forms is the live OpenForms collection rather than a snapshot, so Shown and Answering also
    ''' see windows opened after this module was first used.
    ''' </summary>
    Public ReadOnly Forms As System.Windows.Forms.FormCollection = System.Windows.Forms.Application.OpenForms
    Public Function C(f As System.Windows.Forms.Form, name As String) As Object
        ' The search goes into nested containers and takes the first match; a name with no control
        ' gives an empty array, and indexing it throws IndexOutOfRangeException instead of
        ' returning Nothing.
        Return f.Controls.Find(name, True)(0)
    End Function
    Public Sub PressButton(f As System.Windows.Forms.Form, name As String)
        CType(C(f, name), System.Windows.Forms.Button).PerformClick()
    End Sub
    Public Function Items(f As System.Windows.Forms.Form, name As String) As String()
        ' Each item is converted with CStr, so the result can be compared with string arrays in
        ' the asserts.
        Return CType(C(f, name), System.Windows.Forms.ListBox).Items.Cast(Of Object).Select(Function(x) CStr(x)).ToArray()
    End Function
    ''' <summary>The window of this name opened last.</summary>
    Public Function Shown(name As String) As System.Windows.Forms.Form
        ' With no open window of that name, Last throws InvalidOperationException instead of
        ' returning Nothing.
        Return Forms.Cast(Of System.Windows.Forms.Form).Last(Function(x) x.Name = name)
    End Function
    ''' <summary>Runs the action; each modal window it opens is answered with the button of that name
    ''' (or, in a message box, of that text: Retry), or closed. Gives what they said (Label1, or the
    ''' caption of a message box).</summary>
    Public Function Answering(act As Action, Optional button As String = Nothing) As String
        Dim said = ""
        ' A WinForms timer ticks on the UI thread. While act is blocked in a modal window's own
        ' message loop, the timer still fires, so it can answer the window that act is waiting on.
        ' It checks again every 200 ms.
        Dim t As New System.Windows.Forms.Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               ' ToList copies the modal windows first, because clicking or
                               ' closing one changes Forms while the loop runs.
                               For Each x In Forms.Cast(Of System.Windows.Forms.Form).Where(Function(y) y.Modal).ToList()
                                   Dim l = x.Controls.Find("Label1", True)
                                   ' Each window that is answered adds its text and a ';'. One
                                   ' message box therefore gives text such as "提示;", and no modal
                                   ' window gives "".
                                   said &= If(l.Length > 0, l(0).Text, x.Text) & ";"
                                   ' Only the window's direct children are searched, by Name or
                                   ' Text. When button is Nothing, nothing matches and the window
                                   ' is simply closed.
                                   Dim b = x.Controls.Cast(Of System.Windows.Forms.Control).FirstOrDefault(Function(y) button IsNot Nothing AndAlso (y.Name = button OrElse y.Text = button))
                                   If b IsNot Nothing Then CType(b, System.Windows.Forms.Button).PerformClick() Else x.Close()
                               Next
                           End Sub
        t.Start()
        act()
        ' Disposing stops the timer, so modal windows opened after act returns are not answered.
        t.Dispose()
        Return said
    End Function
End Module

Public Class MailTests
    <Fact>
    Public Sub AGroupMadeFilledAndSavedIsLoadedOnTheNextStart()
        ExcelSession()
        ' This removes the registry value that Groups fills with the group list (False means no
        ' error if it is absent), so no groups saved by earlier tests are loaded.
        Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\PRIVITOR").DeleteValue("hbgmsjr", False)
        Dim ini = AppDomain.CurrentDomain.BaseDirectory & "em\测试组.ini"
        ' The group file from an earlier run is deleted, so the reload below can only show what
        ' this test saves.
        If IO.File.Exists(ini) Then IO.File.Delete(ini)
        Dim f As New IxtaVex.中收人
        f.Show()
        PressButton(f, "Command1")
        ' Command1 opens 中新建组; the group name is typed there and confirmed with Button1 before any
        ' recipient is added.
        Dim g = Shown("中新建组")
        C(g, "TextBox1").Text = "测试组"
        PressButton(g, "Button1")
        ' Each string is an address, a name and a gender separated by spaces, which go into the
        ' three fields of 中新添收人.
        For Each r In {"a@x.cn 张三 男", "b@x.cn 李四 女"}
            PressButton(f, "Command2")
            Dim a = Shown("中新添收人")
            C(a, "TextBox1").Text = r.Split(" "c)(0)
            C(a, "TextBox2").Text = r.Split(" "c)(1)
            C(a, "ComboBox1").Text = r.Split(" "c)(2)
            PressButton(a, "Button1")
        Next
        ' Selecting the second row and pressing Command3 reopens 中新添收人 filled from that row (李四),
        ' which is then edited to 李斯.
        CType(C(f, "List1"), System.Windows.Forms.ListBox).SelectedIndex = 1
        PressButton(f, "Command3")
        Dim b = Shown("中新添收人")
        Assert.Equal("李四", C(b, "TextBox2").Text)
        C(b, "TextBox2").Text = "李斯"
        PressButton(b, "Button1")
        ' Answering closes whatever message the Command5 save shows, so the test does not hang.
        Answering(Sub() PressButton(f, "Command5"))
        f.Dispose()
        ' A new instance has to read everything back from what was saved, including the edited
        ' name in the same row order.
        Dim f2 As New IxtaVex.中收人
        f2.Show()
        Assert.Equal("测试组", C(f2, "Combo1").Text)
        Assert.Equal({"a@x.cn", "b@x.cn"}, Items(f2, "List1"))
        Assert.Equal({"张三", "李斯"}, Items(f2, "List2"))
        Assert.Equal({"男", "女"}, Items(f2, "List3"))
        f2.Dispose()
    End Sub

    <Fact>
    Public Sub RecipientsAreImportedFromTheSelectedCellsSkippingRowsWithoutAddress()
        Dim host = ExcelSession()
        Dim sh = host.Excel.ActiveSheet
        sh.Range("B2").Value = "c@x.cn"
        sh.Range("C2").Value = "王五"
        sh.Range("B4").Value = "d@x.cn"
        sh.Range("E4").Value = "客户"
        Dim f As New IxtaVex.中收人
        f.Show()
        ' n counts the rows already loaded from the last saved group, so the checks below skip
        ' them and look only at the rows the import appended.
        Dim n = Items(f, "List1").Length ' the group saved last is loaded
        Excel.Pickers.Answers.Enqueue("B2:E4")
        PressButton(f, "Command6")
        ' In B2:E4 row 3 has no address and is skipped. Column B fills List1, C fills List2 and E
        ' fills List4, and an empty cell appears as a single space: 王五 with " " from row 2, and "
        ' " with 客户 from row 4.
        Assert.Equal({"c@x.cn", "d@x.cn"}, Items(f, "List1").Skip(n))
        Assert.Equal({"王五", " "}, Items(f, "List2").Skip(n))
        Assert.Equal({" ", "客户"}, Items(f, "List4").Skip(n))
        f.Dispose()
    End Sub

    ''' <summary>中收人 opened on group files as the save button writes them (one address each), the
    ''' first group current, and no file of 全部 yet.</summary>
    Private Shared Function Groups(ParamArray groupAndAddress() As String) As IxtaVex.中收人
        ExcelSession()
        Dim em = AppDomain.CurrentDomain.BaseDirectory & "em\", list = ""
        IO.Directory.CreateDirectory(em)
        ' Arguments must come in pairs of group name and address; each pair becomes one group
        ' file.
        For i = 0 To groupAndAddress.Length - 1 Step 2
            ' Each file holds one recipient: the address, a name, a gender and an empty field,
            ' joined by the separator string and written in the system's default encoding.
            IO.File.WriteAllText(em & groupAndAddress(i) & ".ini", groupAndAddress(i + 1) & " +syrinia+ 某 +syrinia+ 男 +syrinia+   +syrinia+ ", System.Text.Encoding.Default)
            list &= groupAndAddress(i) & "="
        Next
        ' File.Delete does nothing when the file is missing, so this ensures no 全部 file exists
        ' when the form opens.
        IO.File.Delete(em & "全部.ini")
        ' For ("甲", .., "乙", .., "丙", ..) the value becomes "甲=乙=丙=甲": each name ends with "=",
        ' followed by the name of the current group.
        Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\PRIVITOR").SetValue("hbgmsjr", list & groupAndAddress(0))
        Dim f As New IxtaVex.中收人
        f.Show()
        Return f
    End Function

    <Fact>
    Public Sub 全部ListsEachRecipientOnceAfterASaveUnderItAndAFailedSaveSaysNoSuccess()
        Dim ini = AppDomain.CurrentDomain.BaseDirectory & "em\丙.ini"
        ' Clears a directory left at 丙.ini by an earlier run that stopped before the clean-up at
        ' the end of this test.
        If IO.Directory.Exists(ini) Then IO.Directory.Delete(ini)
        Dim f = Groups("甲", "a@x.cn", "乙", "b@x.cn", "丙", "c@x.cn")
        Dim combo = CType(C(f, "Combo1"), System.Windows.Forms.ComboBox)
        combo.SelectedIndex = 0
        ' Saving with the first entry selected must show at least one message.
        Assert.NotEqual("", Answering(Sub() PressButton(f, "Command5")))
        combo.SelectedIndex = 1
        ' Switching away and back reloads the first entry, which must then list each group's
        ' address exactly once.
        combo.SelectedIndex = 0
        Assert.Equal({"a@x.cn", "b@x.cn", "c@x.cn"}, Items(f, "List1"))
        IO.File.Delete(ini)
        ' A directory at that path makes writing 丙.ini fail.
        IO.Directory.CreateDirectory(ini) ' 丙's file cannot be written
        combo.SelectedIndex = 3
        ' The fourth entry is 丙. Its failed save must show no message at all, so Answering returns
        ' "".
        Assert.Equal("", Answering(Sub() PressButton(f, "Command5")))
        IO.Directory.Delete(ini)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub ExportWithNoFolderAsksAgainAndCopiesIntoTheFolderPickedThen()
        Dim f = Groups("甲", "a@x.cn")
        IO.Directory.CreateDirectory("/tmp/mailexport")
        IO.File.Delete("/tmp/mailexport/甲syrinia.txt")
        ' The first queued answer, Nothing, stands for a picker that returned no folder. The
        ' message box is answered with Retry, and the second pick gets the folder.
        Excel.Pickers.Answers.Enqueue(Nothing)
        Excel.Pickers.Answers.Enqueue("\tmp\mailexport")
        Assert.Equal("提示;", Answering(Sub() PressButton(f, "Command10"), "Retry"))
        Assert.True(IO.File.Exists("/tmp/mailexport/甲syrinia.txt"))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub TwoAttachmentsAddedOneRemovedAndTheCountGoesOnTheSendWindow()
        ExcelSession()
        Dim f As New IxtaVex.中附件
        f.Show()
        ' A single queued answer holds both files, as picked together in one go.
        Excel.Pickers.Answers.Enqueue(New String() {"\tmp\a.txt", "\tmp\b.doc"})
        PressButton(f, "Button1")
        ' A row is the file name, a run of spaces between two '+' signs, and the full path.
        Assert.Equal("b.doc+                                 +\tmp\b.doc", Items(f, "List1")(1))
        CType(C(f, "List1"), System.Windows.Forms.ListBox).SelectedIndex = 0
        ' Selecting row 0 and pressing Button2 removes a.txt, so one row is left.
        PressButton(f, "Button2")
        Assert.Equal(1, Items(f, "List1").Length)
        PressButton(f, "Button3")
        ' Button3 confirms; the count is read from Button7 of the window held in Module1.分发.
        Assert.Equal("已添加 1个附件(点击增加/修改)", IxtaVex.Module1.分发.Controls("Button7").Text)
        IxtaVex.Module1.分发.Close()
    End Sub

    <Fact>
    Public Sub TheSendWindowsAttachmentsAreListedAgainAfterClosingWithoutConfirming()
        ExcelSession()
        ' Module1's shared fields are set as if one attachment had already been chosen on the send
        ' window.
        IxtaVex.Module1.fjzs = 0
        IxtaVex.Module1.arfjm(0) = "c.txt"
        IxtaVex.Module1.arfj(0) = "\tmp\c.txt"
        Dim f As New IxtaVex.中附件
        f.Show()
        f.Close()
        f = New IxtaVex.中附件
        f.Show()
        Assert.Equal({"c.txt+                                 +\tmp\c.txt"}, Items(f, "List1"))
        f.Close()
        ' The shared fields are reset, because the add-in stays loaded for the whole run and later
        ' tests would otherwise start with this attachment.
        IxtaVex.Module1.arfjm(0) = ""
        IxtaVex.Module1.fjzs = 0
    End Sub
End Class
