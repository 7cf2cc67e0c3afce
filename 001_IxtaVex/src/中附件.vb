' Manages a list of attachment files, each shown in List1 as its file name and full path joined by
' a spaced "+" separator. On load, the list is filled from shared arrays. The buttons add picked
' files and remove the selected entry. Confirming copies the list into arfjx, stores the count in
' fjzs, and reopens the 分发 form.
Option Explicit On
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Tools.Excel

Public Class 中附件
    Private Sub 中附件_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        On Error Resume Next

        Dim A As Long

        Dim Ary As String, fjm As Object

        ' A nonzero count means arfjx holds the display entries (kept on confirm, or below when they
        ' were first rebuilt), so they are reloaded. Otherwise entries are rebuilt from arfjm and
        ' arfj, which share the same index, and kept in arfjx at that index.
        If fjzs > 0 Then
            A = 0
            For Each fjm In arfjm
                If arfjx(A) <> "" Then
                    List1.Items.Add(arfjx(A))
                End If
                A = A + 1
            Next
        Else
            A = 0
            For Each fjm In arfjm
                If arfjm(A) <> "" Then
                    Ary = arfjm(A) & "+                                 +" & arfj(A)
                    List1.Items.Add(Ary)
                    arfjx(A) = Ary
                End If
                A = A + 1
            Next
        End If

        ' Storing the shown count means that the next load reads arfjx instead of rebuilding from
        ' arfjm and arfj.
        fjzs = List1.Items.Count
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        On Error Resume Next

        Dim sf1, fjms As Object

        Dim fjm, Ary As String

        Dim A, L As Long

        ' The final True allows multiple selection, so a choice returns an array of paths;
        ' cancelling returns the Boolean False.
        sf1 = Globals.ThisAddIn.Application.GetOpenFilename("任意文件,*.*", , "选择要添加的附件", , True)

        If TypeName(sf1) = "Boolean" Then

            If MsgBox("未添加任何附加，是否重新添加？", vbRetryCancel + vbCritical, "提示") = vbRetry Then
                sf1 = Globals.ThisAddIn.Application.GetOpenFilename("任意文件,*.*", , "选择要添加的附件", , True)
            Else
                Exit Sub
            End If

        End If

        For Each fjms In sf1
            A = A + 1

            L = UBound(Split(fjms, "\"))
            ' L is the index of the last "\"-separated piece, so "C:\a\b.txt" yields "b.txt".
            fjm = Split(fjms, "\")(L)
            Ary = fjm & "+                                 +" & fjms
            List1.Items.Add(Ary)
        Next
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        On Error Resume Next

        Dim WS As Integer
        WS = List1.SelectedIndex '取出List的被选项目
        List1.Items.RemoveAt(WS) '移除项目
        ' After removal, a removed last entry leaves WS equal to the new count, so removing index
        ' 2 of 3 selects index 1.
        If WS = List1.Items.Count Then '判断是否是最后一个项目。是同样移动到最后一个
            List1.SelectedIndex = WS - 1
        Else
            List1.SelectedIndex = WS
        End If
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        On Error Resume Next

        Dim A, n As Long

        n = List1.Items.Count - 1

        fjzs = n + 1
        ' ReDim without Preserve clears arfjx, so entries removed from the list do not survive.
        ReDim arfjx(10000)

        For A = 0 To n
            arfjx(A) = List1.Items.Item(A)
        Next

        分发.Button7.Text = "已添加 " & fjzs & "个附件(点击增加/修改)"

        分发.Show()

        Me.Close()

        ' An empty list also clears arfj and arfjm, so the next load shows nothing.
        If List1.Items.Count < 1 Then
            fjzs = 0
            ReDim arfj(10000)
            ReDim arfjm(10000)
        End If
    End Sub
End Class
