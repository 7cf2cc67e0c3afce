' Two ribbon click handlers that clear the number format on the part of the selection inside the
' used range, open the IxtaVexVSTO函数使用格式.xls workbook, write a formula into the active cell and
' show Excel's Insert Function dialog. The first handler also fills AppState.shuju from the 表1
' table of an Access database and may show SecondaryForm. Both read and set string flags on
' AppState so that one-time steps are skipped on later clicks. After the dialog, the 加载函数 form
' opens only if the active cell's text matches the test call and ActivationChecker.hong does not
' return 未知.
Imports System.Data.OleDb
Imports System.Windows.Forms
Imports Microsoft.Office.Tools.Ribbon
Imports Excel = Microsoft.Office.Interop.Excel
Imports SettingsStore

Partial Public Class RibbonI
    Inherits RibbonBase

    Private Sub OnFormulaToolClick(sender As Object, e As RibbonControlEventArgs)
        ' With On Error Resume Next, any failing statement is skipped and the handler carries on.
        ' For example, when the selection lies outside the used range, Intersect gives Nothing and
        ' the format assignment is passed over.
        On Error Resume Next
        Globals.ThisAddIn.Application.Intersect(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.ActiveSheet.UsedRange).NumberFormatLocal = ""
        If AppState.函数加载窗体 <> "已工作" Then
            If AppState.ExcelVersion > 15 Then
                ' The flag is set before the wizard is shown, so this pre-opening of the dialog
                ' happens only on the first click while the flag differs.
                If AppState.btnNameznsxl <> "自动列宽创建" Then
                    AppState.btnNameznsxl = "自动列宽创建"
                    Timer2.Enabled = True
                    Timer2.Interval = 150
                    Globals.ThisAddIn.Application.Dialogs(Excel.XlBuiltInDialog.xlDialogFunctionWizard).Show()
                    Application.DoEvents()
                End If
            End If
        End If
        ' The workbook is opened only while TabI is not yet 已执行, and TabI is set before the open
        ' call, so a failed open is not retried.
        If AppState.TabI <> "已执行" Then
            AppState.TabI = "已执行"
            Globals.ThisAddIn.Application.Workbooks.Open(AppDomain.CurrentDomain.BaseDirectory & "IxtaVexVSTO函数使用格式.xls")
        End If


        If AppState.局数 <> "已工作" Then
            Err.Clear()
            Dim path As String = AppDomain.CurrentDomain.BaseDirectory
            Dim mConnectionString As String
            ' Like is case-sensitive by default, so the caption must contain "Professional"
            ' exactly to pick Jet 4.0. Otherwise ExcelVersion 16 picks ACE 12.0 and ExcelVersion
            ' 11 or lower picks Jet 3.51.
            If Globals.ThisAddIn.Application.Caption Like "*Professional*" Then
                mConnectionString = "provider=microsoft.jet.oledb.4.0;data source=" & path & "函数库Excel.mdb"
            Else
                If AppState.ExcelVersion > 11 Then
                    mConnectionString = "provider=microsoft.ace.oledb.12.0;data source=" & path & "函数库Excel.mdb"
                Else
                    mConnectionString = "provider=microsoft.jet.oledb.3.51;data source=" & path & "函数库Excel.mdb"
                End If

            End If

            Dim myconnection As New OleDbConnection(mConnectionString)

            myconnection.Open()
            Dim s As String = String.Empty
            Dim Pb As String
            s = "select * from 表1"
            Dim da As New OleDbDataAdapter(s, myconnection)
            Dim ds As New DataSet()
            da.Fill(ds)


            ' Exactly rows 0 to 6582 (6583 rows) are read. If the table has fewer rows, indexing
            ' raises an error that is skipped, and Err.Number then keeps 局数 unset.
            For i = 0 To 6582
                Dim shujuzhong As String = ds.Tables(0).Rows(i).Item(1)
                Dim mingcheng As String = ds.Tables(0).Rows(i).Item(2)
                Dim canshu As String = ds.Tables(0).Rows(i).Item(3)
                Dim fenzu As String = ds.Tables(0).Rows(i).Item(4)
                Dim songshu As String = ds.Tables(0).Rows(i).Item(5)
                ' Columns 2 to 5 are joined under the key from column 1. For example, "A", "x,y",
                ' "G" and "3" give "A(x,y);G;3".
                Pb = mingcheng & "(" & canshu & ")" & ";" & fenzu & ";" & songshu
                AppState.shuju.Add(shujuzhong, Pb)
            Next
            myconnection.Close()
            ' Set only when the table was read without an error, so later clicks skip the
            ' database and a failed load is tried again.
            If Err.Number = 0 Then AppState.局数 = "已工作"
        End If

        If AppState.SecondaryFormMode = "Forms.MultiPage1.1" Then
            If AppState.F <> "已使用" Then
                Dim xxx As New SecondaryForm
                xxx.Show()
            End If
        End If


        ' This handler writes the add-in test call only when 函数加载窗体 is 结束. In every other case it
        ' writes =hgfz().
        If AppState.函数加载窗体 = "结束" Then
            Globals.ThisAddIn.Application.AddIns.Add("IxtaVexVSTO用户自创函数", ).Installed = True
            Globals.ThisAddIn.Application.ActiveCell.Formula = "=IxtaVexVSTO用户自创函数.test(10)"
        Else
            Globals.ThisAddIn.Application.ActiveCell.Formula = "=hgfz()"
        End If
        Globals.ThisAddIn.Application.Dialogs(Excel.XlBuiltInDialog.xlDialogFunctionWizard).Show()
        ' The Text property gives the cell's displayed text, and that text is compared with the
        ' call string without a leading "=".
        If Globals.ThisAddIn.Application.ActiveCell.Text = "IxtaVexVSTO用户自创函数.test(10)" Then
            Dim XX As New ActivationChecker
            Dim ss As String = XX.hong()
            If ss = "未知" Then Exit Sub
            Dim functions As New 加载函数
            functions.Show()

        End If

    End Sub

    ''' <summary>
    ''' Follows the same steps as OnFormulaToolClick but skips the database load and SecondaryForm.
    ''' </summary>
    Private Sub OnAlternateToolClick(sender As Object, e As RibbonControlEventArgs)
        On Error Resume Next
        Globals.ThisAddIn.Application.Intersect(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.ActiveSheet.UsedRange).NumberFormatLocal = ""
        If AppState.函数加载窗体 <> "已工作" Then
            If AppState.ExcelVersion > 15 Then
                If AppState.btnNameznsxl <> "自动列宽创建" Then
                    AppState.btnNameznsxl = "自动列宽创建"
                    Timer2.Enabled = True
                    Timer2.Interval = 150

                    Globals.ThisAddIn.Application.Dialogs(Excel.XlBuiltInDialog.xlDialogFunctionWizard).Show()
                    Application.DoEvents()
                End If
            End If
        End If
        If AppState.TabI <> "已执行" Then
            AppState.TabI = "已执行"
            Globals.ThisAddIn.Application.Workbooks.Open(AppDomain.CurrentDomain.BaseDirectory & "IxtaVexVSTO函数使用格式.xls")
        End If
        ' Unlike the first handler, this one writes the add-in test call when 函数加载窗体 is 已使用.
        If AppState.函数加载窗体 = "已使用" Then
            Globals.ThisAddIn.Application.AddIns.Add("IxtaVexVSTO用户自创函数", ).Installed = True
            Globals.ThisAddIn.Application.ActiveCell.Formula = "=IxtaVexVSTO用户自创函数.test(10)"
        Else
            Globals.ThisAddIn.Application.ActiveCell.Formula = "=hgfz()"
        End If

        Globals.ThisAddIn.Application.Dialogs(Excel.XlBuiltInDialog.xlDialogFunctionWizard).Show()
        If Globals.ThisAddIn.Application.ActiveCell.Text = "IxtaVexVSTO用户自创函数.test(10)" Then
            Dim XX As New ActivationChecker
            Dim ss As String = XX.hong()
            If ss = "未知" Then Exit Sub
            Dim functions As New 加载函数
            functions.Show()

        End If
    End Sub

End Class
