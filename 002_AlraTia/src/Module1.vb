Module Module1
    ''' <summary>
    ''' The trailing As clause types every listed name, so each starts as Nothing, not text.
    ''' </summary>
    Public updz, cbkg, cbag, phb, pfnw, zckg, pskg, cnhp, tsyy, gbdtnm, xbkg, dqbh, _
    webts As String
    Public lekg, jmkg, cgg, zxbh, jbbh, hlbh, webh As Long
    Public ncw, wcn As Boolean
    Public jy, mcw, upzc, rpkg, ymkg, CTP, kia, mgg, ngg, mgtc, mgbx, _
    mygm, adgx, tbdp, WJJTS, RB1, RB2, RB3, RB4, RB5, RB6, _
    CB1, CK1, CK2, CK3, CK4 As String
    Public TX1, TX2, TX3, TX4, TX5, TX6, TX7, TX8, TY1, TY2, TY3, TY4, TY5, TT As Object

    ''' <summary>
    ''' The files chosen in Word's file picker for 替换, 序号 and 文本: with fewer than two, FrmMsg
    ''' asks to choose again; Nothing when the user gives up. Unregistered (the test of 前后缀),
    ''' only the first five, with tsyy set and 警告 shown.
    ''' </summary>
    Public Function 选择文件() As Object
        Dim F2 = Globals.ThisAddIn.Application.FileDialog(Microsoft.Office.Core.MsoFileDialogType.msoFileDialogOpen)
        F2.AllowMultiSelect = True
        F2.Filters.Add("任意文件", "*.*", 1)
        F2.Title = "选择文件"
        F2.Show()
        Do While F2.SelectedItems.Count < 2
            Dim xwz As New FrmMsg
            xwz.ShowDialog()
            If mgtc <> "Y" Then Return Nothing
            F2.Show()
        Loop
        tsyy = ""
        If upzc = "UP" Then
            If Dir(pfnw) = "" Then mcw = "lclback"
        ElseIf Len(cbkg) <> 30 Then
            mcw = "lclback"
        End If
        If mcw = "lcyback" Or F2.SelectedItems.Count <= 5 Then Return F2.SelectedItems
        tsyy = "未注册版本只能批量重命名10个文本！"
        Dim f As New 警告
        f.Show()
        Dim wz As New List(Of Object)
        For i = 1 To 5
            wz.Add(F2.SelectedItems(i))
        Next
        Return wz
    End Function

    ''' <summary>ATS says how many files were renamed, unless tsyy holds a warning.</summary>
    Public Sub 完成()
        If tsyy <> "" Then Exit Sub
        Dim a As New ATS
        a.Show()
    End Sub

    ''' <summary>True (and FrmB shown) when a name part holds one of \ : / ? * &lt; &gt;.</summary>
    Public Function 非法文件名(t As String) As Boolean
        If Not t Like "*[\:/?*<>]*" Then Return False
        Dim f As New FrmB
        f.ShowDialog()
        Return True
    End Function

    ''' <summary>Renames the file to folder, new stem and its old extension; counts it in cgg.</summary>
    Public Sub 改名(fln As String, xm As String)
        Dim lj = Left(fln, InStrRev(fln, "\")), kz = Mid(fln, Len(lj) + 1)
        kz = If(InStr(kz, ".") > 0, Mid(kz, InStrRev(kz, ".")), "")
        Rename(fln, lj & xm & kz)
        cgg = cgg + 1
    End Sub

    ''' <summary>The stem of a chosen file: its name without folder and extension.</summary>
    Public Function 主名(fln As String) As String
        Dim m = Mid(fln, InStrRev(fln, "\") + 1)
        Return If(InStr(m, ".") > 0, Left(m, InStrRev(m, ".") - 1), m)
    End Function
End Module
