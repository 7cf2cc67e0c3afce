' Renames a batch of files chosen in an Office open-file dialog by adding text around and inside
' each file's stem while keeping its extension. Text3 goes before the stem, Text4 goes after it,
' and Text6 is inserted after the first Text5 characters. The LostFocus handlers empty any field
' holding a path character before Button2 runs 添加前后缀. That routine passes its count of successful
' renames to the ATS form through shared variables.
Imports Microsoft.Office.Core

Public Class 前后缀
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Any error raised while renaming is swallowed here, and the form still closes afterwards.
        On Error Resume Next
        Call 添加前后缀()
        Me.Close()
    End Sub

    Private Sub Text3_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text3.LostFocus
        On Error Resume Next
        ' An empty field skips the check and is allowed.
        If Text3.Text = "" Then
        Else
            ' InStr returns 0 when a character is absent, so the Or is nonzero when any of \ : / ?
            ' * < > appears; the field is then emptied and FrmB is shown.
            If InStr(Text3.Text, "\") Or InStr(Text3.Text, ":") Or InStr(Text3.Text, "/") Or InStr(Text3.Text, "?") Or InStr(Text3.Text, "*") Or InStr(Text3.Text, "<") Or InStr(Text3.Text, ">") Then
                Text3.Text = ""
                Dim f As New FrmB
                f.ShowDialog()
            End If
        End If
    End Sub

    Private Sub Text4_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text4.LostFocus
        On Error Resume Next
        If Text4.Text = "" Then
        Else
            If InStr(Text4.Text, "\") Or InStr(Text4.Text, ":") Or InStr(Text4.Text, "/") Or InStr(Text4.Text, "?") Or InStr(Text4.Text, "*") Or InStr(Text4.Text, "<") Or InStr(Text4.Text, ">") Then
                Text4.Text = ""
                Dim f As New FrmB
                f.ShowDialog()
            End If
        End If
    End Sub

    Private Sub Text5_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text5.LostFocus
        On Error Resume Next
        ' Non-empty, non-numeric text is reset to 0 and FrmC is shown with mgbx set to "sz"; an
        ' empty field is left alone.
        If Not IsNumeric(Text5.Text) And Text5.Text <> "" Then
            Text5.Text = 0
            mgbx = "sz"
            Dim f As New FrmC
            f.ShowDialog()
        End If
    End Sub

    Private Sub Text6_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text6.LostFocus
        On Error Resume Next
        If Text6.Text = "" Then
        Else
            If InStr(Text6.Text, "\") Or InStr(Text6.Text, ":") Or InStr(Text6.Text, "/") Or InStr(Text6.Text, "?") Or InStr(Text6.Text, "*") Or InStr(Text6.Text, "<") Or InStr(Text6.Text, ">") Then
                Text6.Text = ""
                Dim f As New FrmB
                f.ShowDialog()
            End If
        End If
    End Sub

    Sub 添加前后缀()
        Dim sel As Object, zfc As Long, jsr As Long
        Dim fnb As String, fnbl As String, fnhz As String, fnhz1 As String, fnqz As String, fnqz1 As String
        Dim f As New 警告, st As String, v As Long
        Dim F2 As Object, fln As String, fln1 As String, fgszz As Object
        Dim ygtg As Long, buffgt As Long, JLdQ As String, wpd As String, lsP As String, flnjl As String, JYTY As String, JE, l As Integer, FNRFHF() As String
        Dim fpzdcfd As Long, ksrfjz As Long, FRST As String, FRZZ As String, FRBL As Long, FRBR As String
        Dim BBQFNW As String, Dbbqfnw As String, yyjfjg As String, yyjzfj As String, Zthl As Long
        Dim rchsb As Long, cgbsj As Long, dsj As Long, fjsl As Integer, gqfnw As Long, gqfsz() As String, qgqfnw As String, fnsz(), szbs As Long
        On Error Resume Next
        fnb = ""
        fnbl = ""
        tsyy = ""
        fnqz = Text3.Text
        fnqz1 = Text4.Text

        ' An empty Text5 cannot be converted, so under On Error Resume Next the assignment is
        ' skipped and zfc keeps its default 0, which puts Text6 at the very start of the stem.
        zfc = Text5.Text * 1

        fnhz = Text6.Text
        F2 = Globals.ThisAddIn.Application.FileDialog(MsoFileDialogType.msoFileDialogOpen)
        With F2
            .AllowMultiSelect = True
            .Filters.Add("任意文件", "*.*", 1)
            .InitialFileName = Globals.ThisAddIn.Application.Application.ActiveDocument.Path
            .Title = "选择文件"
            .Show()
            ' With fewer than two selections FrmMsg is shown; if it leaves mgtc as "Y" the dialog
            ' opens again, otherwise nothing is renamed.
            If .SelectedItems.Count < 2 Then
                Dim xwz As New FrmMsg
                xwz.ShowDialog()
                If mgtc = "Y" Then
                    .Show()
                Else
                    Exit Sub
                End If
            End If
            gqfnw = Strings.Left(.SelectedItems(1), InStrRev(.SelectedItems(1), "\"))
        End With

        Dim SFCTWJ As String
        For Each fgszz In F2.SelectedItems
            fjsl = fjsl + 1
            ' mcw becomes "lclback" when upzc is "UP" and Dir finds nothing at pfnw, or otherwise
            ' when cbkg is not 30 characters long.
            If upzc = "UP" Then
                If Dir(pfnw) = "" Then
                    mcw = "lclback"

                End If
            Else
                If (Len(cbkg) <> 30) Then mcw = "lclback"
            End If
            ' Unless mcw is "lcyback", the sixth file stops the loop with the warning, and the
            ' nonempty tsyy then suppresses the ATS summary at the end.
            If mcw <> "lcyback" And fjsl > 5 Then
                tsyy = "未注册版本只能批量重命名10个文本！"
                f.Show()
                Exit For
            Else
                ' ygtg is raised for every attempt and lowered on failure, so it ends as the
                ' number of successful renames.
                ygtg = ygtg + 1
                fln = fgszz
                ' lsP keeps the folder with its trailing backslash and fln1 holds the bare name,
                ' so the new path stays in the same folder.
                lsP = Strings.Left(fln, InStrRev(fln, "\"))
                fln1 = Mid(fln, InStrRev(fln, "\") + 1)
                FNRFHF = Split(fln1, ".")

                FRZZ = FNRFHF(UBound(FNRFHF))
                ' The stem is everything before the last dot, and FRZZ is the text after it; a name
                ' without a dot is all stem and gets no dot and no FRZZ.
                FRST = If(InStr(fln1, ".") > 0, Strings.Left(fln1, InStrRev(fln1, ".") - 1), fln1)

                FRBR = Len(FRST)

                ' The stem is split when it is at least zfc characters long. For example,
                ' stem "report" with zfc 2 gives fnb "re" and fnbl "port"; a shorter stem is kept whole.
                If FRBR > zfc Or FRBR = zfc Then

                    fnb = Strings.Left(FRST, zfc)

                    fnbl = Strings.Right(FRST, FRBR - zfc)
                Else
                    fnb = FRST : fnbl = ""
                End If

                ' For example, C:\d\report.txt with Text3 "A", Text4 "Z", zfc 2 and Text6 "-"
                ' becomes C:\d\Are-portZ.txt.
                wpd = lsP & fnqz & fnb & fnhz & fnbl & fnqz1 & If(InStr(fln1, ".") > 0, "." & FRZZ, "")

                ' Under On Error Resume Next, a failed rename, such as one onto an existing name,
                ' is skipped and not counted, and the loop goes on.
                Err.Clear()
                Rename(fln, wpd)
                If Err.Number <> 0 Then ygtg = ygtg - 1
            End If
        Next

        ' The summary is shown only when the loop ran to the end; the count is handed over in cgg
        ' with CTP set to "mm".
        If tsyy = "" Then
            Dim VV As ATS
            VV = New ATS
            cgg = ygtg
            CTP = "mm"
            VV.Show()
        End If
    End Sub

    Private Sub 前后缀_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error Resume Next
        ' Unless pskg is "X", fxh is shown alongside this form when it loads.
        If pskg <> "X" Then
            Dim zcsy As New fxh
            zcsy.Show()

        End If

    End Sub

    Private Sub SRDZ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SRDZ.Click
        Dim SRDZZ As New 关于软件
        SRDZZ.Show()
    End Sub
End Class
