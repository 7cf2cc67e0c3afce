' Supplies Word with the add-in's ribbon markup and answers its callbacks. GetCustomUI returns the
' XML embedded as a manifest resource, Ribbon_Load keeps the IRibbonUI that Word passes, and most
' button callbacks just open a new form, one fresh instance per click. A few commands act on the
' selection directly: they insert a box or a boxed tick or cross, paste plain text, refresh
' fields, or write a selected number as uppercase Chinese currency through CHINESENUM2 fields.
' 双面打印, 更新值 and 数字大写 show a modal dialog and set or read the shared values mgtc and mgbx around
' it.
Option Explicit On


Imports Microsoft.Office.Core
Imports System.Runtime.InteropServices
Imports System.IO

''' <summary>
''' Office reaches this IRibbonExtensibility object and the callbacks through COM, looking callbacks
''' up by name. The class must therefore be COM-visible, and renaming a public callback needs the
''' same change in the markup.
''' </summary>
<System.Runtime.InteropServices.ComVisibleAttribute(True)> _
Public Class MyRibbon
    Implements Microsoft.Office.Core.IRibbonExtensibility

    ''' <summary>
    ''' Holds the IRibbonUI handed to Ribbon_Load; it stays Nothing until Word has loaded the
    ''' ribbon.
    ''' </summary>
    Private ribbon As Microsoft.Office.Core.IRibbonUI

    Public Sub New()
    End Sub

    ''' <summary>
    ''' The ribbonID argument is ignored, so the same markup is returned for every ribbon Word asks
    ''' about. If no resource with that name exists, GetResourceText returns Nothing.
    ''' </summary>
    Public Function GetCustomUI(ByVal ribbonID As String) As String Implements Microsoft.Office.Core.IRibbonExtensibility.GetCustomUI
        Return GetResourceText("AlraTia.MyRibbon.xml")
    End Function

#Region "帮助"

    ''' <summary>
    ''' Word calls this after loading the markup, if the XML names it as the load callback, and
    ''' passes the object that manages the ribbon.
    ''' </summary>
    Public Sub Ribbon_Load(ByVal ribbonUI As Microsoft.Office.Core.IRibbonUI)
        ribbon = ribbonUI
    End Sub

#End Region

#Region "文档工具组"
    ''' <summary>
    ''' The button handlers below share one pattern: a new form is created and shown modeless with
    ''' Show, no reference is kept, and each further click opens another independent window.
    ''' </summary>
    Public Sub 文档排版(ByVal control As Microsoft.Office.Core.IRibbonControl)
        Dim frm As New 文档排版
        frm.Show()
    End Sub
    Public Sub 帮助(ByVal control As Microsoft.Office.Core.IRibbonControl)
        Dim frm As New Help
        frm.Show()
    End Sub
    Public Sub 中英标点(ByVal control As Microsoft.Office.Core.IRibbonControl)
        Dim frm As New 中英标点
        frm.Show()
    End Sub
    Public Sub 清除字符(ByVal control As Microsoft.Office.Core.IRibbonControl)
        Dim frm As New 清除字符
        frm.Show()
    End Sub
    Public Sub 拼音标注(ByVal control As Microsoft.Office.Core.IRibbonControl)
        Dim frm As New 拼音标注
        frm.Show()
    End Sub
    Public Sub 千分符(ByVal control As Microsoft.Office.Core.IRibbonControl)
        Dim frm As New 千分符
        frm.Show()
    End Sub
    Public Sub 求和(ByVal control As Microsoft.Office.Core.IRibbonControl)
        Dim frm As New 求和
        frm.Show()
    End Sub
    Public Sub 乘积(ByVal control As Microsoft.Office.Core.IRibbonControl)
        Dim frm As New 乘积
        frm.Show()
    End Sub
#End Region

#Region "文档打印组"
    Public Sub 批量打印(ByVal control As Microsoft.Office.Core.IRibbonControl)
        Dim frm As New 批量打印
        frm.Show()
    End Sub
    Public Sub 批量打印g(ByVal control As Microsoft.Office.Core.IRibbonControl)
        Dim frm As New 批量打印g
        frm.Show()
    End Sub
    Public Sub 打印指定页(ByVal control As Microsoft.Office.Core.IRibbonControl)
        Dim frm As New 批量打印指定页
        frm.Show()
    End Sub

    ''' <summary>
    ''' Several callbacks open a form with a different name. This one opens 克隆文档, 打印指定页 opens
    ''' 批量打印指定页, and 清除首页 opens the same 清除页脚 form as the 清除页脚 callback.
    ''' </summary>
    Public Sub 设置打印项(ByVal control As Microsoft.Office.Core.IRibbonControl)
        Dim frm As New 克隆文档
        frm.Show()
    End Sub
    Public Sub 批量页眉(ByVal control As Microsoft.Office.Core.IRibbonControl)
        Dim frm As New 批量页眉
        frm.Show()
    End Sub
    Public Sub 清除首页(ByVal control As Microsoft.Office.Core.IRibbonControl)
        Dim frm As New 清除页脚
        frm.Show()
    End Sub
    Public Sub 清除横线(ByVal control As Microsoft.Office.Core.IRibbonControl)
        Dim frm As New 清除横线
        frm.Show()
    End Sub
    ''' <summary>
    ''' Unlike the plain launchers, this one first shows FrmE modally and then picks the print form
    ''' according to mgtc.
    ''' </summary>
    Public Sub 双面打印(ByVal control As Microsoft.Office.Core.IRibbonControl)
        Dim dlg As New FrmE
        dlg.ShowDialog()
        ' ShowDialog returns only after FrmE closes, so mgtc is read as it stands at that moment.
        ' Exactly "Y" opens 批量打印; any other value, including Nothing, opens 批量打印双面打印.
        If mgtc = "Y" Then
            Dim frmPrint As New 批量打印
            frmPrint.Show()
        Else
            Dim frmDuplex As New 批量打印双面打印
            frmDuplex.Show()
        End If
    End Sub

#End Region

#Region "文档维护组"
    Public Sub 清除页脚(ByVal control As Microsoft.Office.Core.IRibbonControl)
        Dim frm As New 清除页脚
        frm.Show()
    End Sub
    Public Sub 删除某页(ByVal control As Microsoft.Office.Core.IRibbonControl)
        Dim frm As New 删除指定页
        frm.Show()
    End Sub
    Public Sub 插入表格(ByVal control As Microsoft.Office.Core.IRibbonControl)
        Dim frm As New 插入表格
        frm.Show()
    End Sub
    Public Sub 插入页码(ByVal control As Microsoft.Office.Core.IRibbonControl)
        Dim frm As New 插入页码
        frm.Show()
    End Sub
    Public Sub 双栏页码(ByVal control As Microsoft.Office.Core.IRibbonControl)
        Dim frm As New 双栏页码
        frm.Show()
    End Sub
#End Region

#Region "文档转换组"
    Public Sub word格式转换(ByVal control As Microsoft.Office.Core.IRibbonControl)
        Dim frm As New word格式转换
        frm.Show()
    End Sub
    Public Sub 导出图片(ByVal control As Microsoft.Office.Core.IRibbonControl)
        Dim frm As New 导出图片
        frm.Show()
    End Sub
    Public Sub 文档图片(ByVal control As Microsoft.Office.Core.IRibbonControl)
        Dim frm As New T文档图片
        frm.Show()
    End Sub
    Public Sub 表格图片(ByVal control As Microsoft.Office.Core.IRibbonControl)
        Dim frm As New T表格图片
        frm.Show()
    End Sub
    Public Sub 前后缀(ByVal control As Microsoft.Office.Core.IRibbonControl)
        Dim frm As New 前后缀
        frm.Show()
    End Sub
    Public Sub 替换(ByVal control As Microsoft.Office.Core.IRibbonControl)
        Dim frm As New 替换
        frm.Show()
    End Sub
    Public Sub 序号(ByVal control As Microsoft.Office.Core.IRibbonControl)
        Dim frm As New 序号
        frm.Show()
    End Sub
    Public Sub 文本(ByVal control As Microsoft.Office.Core.IRibbonControl)
        Dim frm As New 文本
        frm.Show()
    End Sub
    Public Sub 查找替换(ByVal control As Microsoft.Office.Core.IRibbonControl)
        Dim frm As New 查找替换
        frm.Show()
    End Sub
    Public Sub 查找替换X(ByVal control As Microsoft.Office.Core.IRibbonControl)
        Dim frm As New 查找替换X
        frm.Show()
    End Sub

    Public Sub 查找(ByVal control As Microsoft.Office.Core.IRibbonControl)
        Dim frm As New 查找
        frm.Show()
    End Sub

#End Region

#Region "文档清理组"
    Public Sub 删除链接(ByVal control As Microsoft.Office.Core.IRibbonControl)
        Dim frm As New 删除链接
        frm.Show()
    End Sub
    Public Sub 删除图片(ByVal control As Microsoft.Office.Core.IRibbonControl)
        Dim frm As New 删除图片
        frm.Show()
    End Sub


    Public Sub 图片调整(ByVal control As Microsoft.Office.Core.IRibbonControl)
        Dim frm As New 图片调整
        frm.Show()
    End Sub

#End Region
    Public Sub 关于软件(ByVal control As Microsoft.Office.Core.IRibbonControl)
        Dim frm As New 关于软件
        frm.Show()
    End Sub
    Public Sub 推荐(ByVal control As Microsoft.Office.Core.IRibbonControl)
        Dim frm As New 推荐工具
        frm.Show()
    End Sub
    Public Sub 删除(ByVal control As Microsoft.Office.Core.IRibbonControl)
        Dim frm As New 清理
        frm.Show()
    End Sub
#Region "小功能"
    ''' <summary>
    ''' Setting Selection.Text replaces the selected text with □, or inserts □ at the insertion
    ''' point. On Error Resume Next lets any failure, such as having no open document, pass
    ''' silently.
    ''' </summary>
    Public Sub 空(ByVal control As Microsoft.Office.Core.IRibbonControl)
        On Error Resume Next
        Globals.ThisAddIn.Application.Selection.Text = "□"

    End Sub
    Public Sub 勾(ByVal control As Microsoft.Office.Core.IRibbonControl)
        On Error Resume Next
        ' The selection is cleared first. ModifyEnclosure then draws the mark inside a small
        ' square, pairing with the □ typed by 空.
        Globals.ThisAddIn.Application.Selection.Text = ""
        Globals.ThisAddIn.Application.Selection.Range.ModifyEnclosure(Microsoft.Office.Interop.Word.WdEncloseStyle.wdEncloseStyleSmall, Microsoft.Office.Interop.Word.WdEnclosureType.wdEnclosureSquare, "√")
    End Sub
    Public Sub 叉(ByVal control As Microsoft.Office.Core.IRibbonControl)
        On Error Resume Next
        Globals.ThisAddIn.Application.Selection.Text = ""
        Globals.ThisAddIn.Application.Selection.Range.ModifyEnclosure(Microsoft.Office.Interop.Word.WdEncloseStyle.wdEncloseStyleSmall, Microsoft.Office.Interop.Word.WdEnclosureType.wdEnclosureSquare, "×")
    End Sub
    ''' <summary>
    ''' This handler has no On Error Resume Next, so a failed paste raises an exception out of the
    ''' callback instead of being ignored.
    ''' </summary>
    Public Sub 黏贴值(ByVal control As Microsoft.Office.Core.IRibbonControl)
        ' wdPasteText pastes the clipboard as unformatted text and drops its source formatting.
        Globals.ThisAddIn.Application.Selection.PasteSpecial(, False, Microsoft.Office.Interop.Word.WdOLEPlacement.wdFloatOverText, False, Microsoft.Office.Interop.Word.WdPasteDataType.wdPasteText)
    End Sub
    ''' <summary>
    ''' Refreshes fields, then shows FrmC modally with mgbx set to "wc". 数字大写 sets mgbx to "" before
    ''' showing the same FrmC, so the two callers hand FrmC different values.
    ''' </summary>
    Public Sub 更新值(ByVal control As Microsoft.Office.Core.IRibbonControl)
        On Error Resume Next
        ' WholeStory extends the selection over the whole story that holds it, so Fields.Update
        ' reaches every field in that story; the story stays selected afterwards.
        Globals.ThisAddIn.Application.Selection.WholeStory()
        Globals.ThisAddIn.Application.Selection.Fields.Update()
        mgbx = "wc"
        Dim frm As New FrmC
        frm.ShowDialog()
    End Sub
    ''' <summary>
    ''' Writes the selected number again right after it, in full-width brackets, as uppercase
    ''' Chinese currency. The integer digits are split into groups of up to four (亿, 万, 元), and each
    ''' group becomes an = field with the CHINESENUM2 switch, which Word renders as uppercase
    ''' numerals; units and 零 are typed as plain text. Example: selecting 35 appends （叁拾伍元整）, and
    ''' selecting 12.05 appends （壹拾贰元零伍分）.
    ''' </summary>
    Public Sub 数字大写(ByVal control As Microsoft.Office.Core.IRibbonControl)
        On Error Resume Next
        ' In VB.NET every name in a Dim list takes the As type that follows it, so all six names
        ' here are String and both names on the next line are Long.
        Dim str, strXiaoshu, str2, strYi, strWan, strYuan As String
        Dim longData, longLen As Long
        Dim strSum() As String

        str = Globals.ThisAddIn.Application.Selection.Text
        ' Paragraph marks, line feeds and the space a word selection takes along are removed so
        ' that a selection ending at a paragraph neither counts towards the length nor reaches the field code.
        str = Replace(str, vbCr, "")
        str = Trim(Replace(str, vbLf, ""))
        ' Holds the cleaned text for the CDbl call below, which parses it using the current
        ' culture's number format.
        Dim data As Object
        data = str
        longLen = Len(str)
        ' The text needs at least two characters. A single digit such as 5, or an empty selection,
        ' skips the conversion and shows the FrmC dialog instead.
        If longLen > 1 Then
            ' When text is selected, moving right by one character collapses the selection to its
            ' end, as the Right Arrow key does. The bracket and the amount therefore go directly
            ' after the selected number and leave it in place.
            Globals.ThisAddIn.Application.Selection.MoveRight(Microsoft.Office.Interop.Word.WdUnits.wdCharacter, 1)
            Globals.ThisAddIn.Application.Selection.TypeText("（")

            ' Any text containing a dot takes the rounding path. Text without a dot is used digit
            ' for digit in the other branch, and that result always ends in 整.
            If str Like "*.*" Then
                ' Math.Round with two digits rounds a midpoint to even, so 3.125 gives 3.12. CStr
                ' then drops trailing zeros, so 12.50 becomes "12.5" and 8.00 becomes "8".
                str = CStr(Math.Round(CDbl(data), 2))
                strSum = Split(str, ".")
                str2 = strSum(0)
                ' A value that rounds to a whole number has no dot left, so Split yields one part
                ' and the cents default to "00", which later types 整.
                If UBound(strSum) > 0 Then
                    ' Padding with "00" and keeping two characters turns "5" into "50", meaning
                    ' five 角 rather than five 分.
                    strXiaoshu = Left(strSum(1) & "00", 2)
                Else
                    strXiaoshu = "00"
                End If

                longData = Len(str2)
                ' With more than eight integer digits, the last four form the 元 group, the four
                ' before them form the 万 group, and the rest form the 亿 group. For example,
                ' 123456789 splits into 1, 2345 and 6789.
                If longData > 8 Then
                    strYuan = Right(str2, 4)
                    strWan = Left(Right(str2, 8), 4)
                    strYi = Left(str2, longData - 8)
                    Globals.ThisAddIn.Application.Selection.Fields.Add(Globals.ThisAddIn.Application.Selection.Range, , "= " & strYi & " \* CHINESENUM2")
                    Globals.ThisAddIn.Application.Selection.TypeText("亿")
                    ' A field evaluates "0500" as 500 and drops the leading zero, so a group that
                    ' starts with 0 is preceded by a typed 零. Example: 10500 gives 壹万, then 零,
                    ' then the field for 500. A group of four zeros gets neither (its field would
                    ' print 零), nor its 万, and the 元 group after such a 万 group takes the 零:
                    ' 10000.5 gives 壹万元伍角 and 100001000 gives 壹亿零壹仟元.
                    If Left(strWan, 1) = "0" And strWan <> "0000" Then
                        Globals.ThisAddIn.Application.Selection.TypeText("零")
                    End If
                    If strWan <> "0000" Then Globals.ThisAddIn.Application.Selection.Fields.Add(Globals.ThisAddIn.Application.Selection.Range, , "= " & strWan & " \* CHINESENUM2")
                    If strWan <> "0000" Then Globals.ThisAddIn.Application.Selection.TypeText("万")
                    If (Left(strYuan, 1) = "0" Or strWan = "0000") And strYuan <> "0000" Then
                        Globals.ThisAddIn.Application.Selection.TypeText("零")
                    End If
                    If strYuan <> "0000" Then Globals.ThisAddIn.Application.Selection.Fields.Add(Globals.ThisAddIn.Application.Selection.Range, , "= " & strYuan & " \* CHINESENUM2")
                    Globals.ThisAddIn.Application.Selection.TypeText("元")
                Else

                    ' With five to eight integer digits, the last four form the 元 group and the
                    ' leading one to four digits form the 万 group. For example, 50000 splits into
                    ' 5 and 0000 and gives 伍万元.
                    If longData > 4 Then
                        strYuan = Right(str2, 4)
                        strWan = Left(str2, longData - 4)
                        Globals.ThisAddIn.Application.Selection.Fields.Add(Globals.ThisAddIn.Application.Selection.Range, , "= " & strWan & " \* CHINESENUM2")
                        Globals.ThisAddIn.Application.Selection.TypeText("万")
                        If Left(strYuan, 1) = "0" And strYuan <> "0000" Then
                            Globals.ThisAddIn.Application.Selection.TypeText("零")
                        End If
                        If strYuan <> "0000" Then Globals.ThisAddIn.Application.Selection.Fields.Add(Globals.ThisAddIn.Application.Selection.Range, , "= " & strYuan & " \* CHINESENUM2")
                        Globals.ThisAddIn.Application.Selection.TypeText("元")
                    Else
                        ' Up to four integer digits form a single group, so 1234 becomes 壹仟贰佰叁拾肆元.
                        Globals.ThisAddIn.Application.Selection.Fields.Add(Globals.ThisAddIn.Application.Selection.Range, , "= " & str2 & " \* CHINESENUM2")
                        Globals.ThisAddIn.Application.Selection.TypeText("元")
                    End If

                End If

                If strXiaoshu = "00" Then
                    Globals.ThisAddIn.Application.Selection.TypeText("整")
                Else
                    Dim strXiaoshu1 As String
                    Dim strXiaoshu2 As String
                    strXiaoshu1 = Left(strXiaoshu, 1)
                    strXiaoshu2 = Right(strXiaoshu, 1)
                    ' The 角 digit is always inserted as a field, but the 角 unit is typed only when
                    ' that digit is nonzero. A zero there prints 零 alone, which gives 零伍分 for
                    ' cents of 05.
                    Globals.ThisAddIn.Application.Selection.Fields.Add(Globals.ThisAddIn.Application.Selection.Range, , "= " & strXiaoshu1 & " \* CHINESENUM2")
                    If strXiaoshu1 <> "0" Then
                        Globals.ThisAddIn.Application.Selection.TypeText("角")
                    End If
                    ' A zero 分 digit writes nothing, so 12.50 ends in 伍角 with no 整.
                    If Right(strXiaoshu, 1) <> "0" Then
                        Globals.ThisAddIn.Application.Selection.Fields.Add(Globals.ThisAddIn.Application.Selection.Range, , "= " & strXiaoshu2 & " \* CHINESENUM2")
                        Globals.ThisAddIn.Application.Selection.TypeText("分")
                    End If
                End If
            Else
                ' On the integer path there is no rounding or parsing. The selected digits are
                ' split exactly as text, using the same grouping and 零 rules as the decimal path.
                str2 = str
                longData = Len(str2)
                If longData > 8 Then
                    strYuan = Right(str2, 4)
                    strWan = Left(Right(str2, 8), 4)
                    strYi = Left(str2, longData - 8)

                    Globals.ThisAddIn.Application.Selection.Fields.Add(Globals.ThisAddIn.Application.Selection.Range, , "= " & strYi & " \* CHINESENUM2")
                    Globals.ThisAddIn.Application.Selection.TypeText("亿")
                    If Left(strWan, 1) = "0" And strWan <> "0000" Then
                        Globals.ThisAddIn.Application.Selection.TypeText("零")
                    End If
                    If strWan <> "0000" Then Globals.ThisAddIn.Application.Selection.Fields.Add(Globals.ThisAddIn.Application.Selection.Range, , "= " & strWan & " \* CHINESENUM2")
                    If strWan <> "0000" Then Globals.ThisAddIn.Application.Selection.TypeText("万")
                    If (Left(strYuan, 1) = "0" Or strWan = "0000") And strYuan <> "0000" Then
                        Globals.ThisAddIn.Application.Selection.TypeText("零")
                    End If
                    If strYuan <> "0000" Then Globals.ThisAddIn.Application.Selection.Fields.Add(Globals.ThisAddIn.Application.Selection.Range, , "= " & strYuan & " \* CHINESENUM2")
                    Globals.ThisAddIn.Application.Selection.TypeText("元")
                Else

                    If longData > 4 Then
                        strYuan = Right(str2, 4)
                        strWan = Left(str2, longData - 4)

                        Globals.ThisAddIn.Application.Selection.Fields.Add(Globals.ThisAddIn.Application.Selection.Range, , "= " & strWan & " \* CHINESENUM2")
                        Globals.ThisAddIn.Application.Selection.TypeText("万")
                        If Left(strYuan, 1) = "0" And strYuan <> "0000" Then
                            Globals.ThisAddIn.Application.Selection.TypeText("零")
                        End If
                        If strYuan <> "0000" Then Globals.ThisAddIn.Application.Selection.Fields.Add(Globals.ThisAddIn.Application.Selection.Range, , "= " & strYuan & " \* CHINESENUM2")
                        Globals.ThisAddIn.Application.Selection.TypeText("元")
                    Else
                        Globals.ThisAddIn.Application.Selection.Fields.Add(Globals.ThisAddIn.Application.Selection.Range, , "= " & str2 & " \* CHINESENUM2")
                        Globals.ThisAddIn.Application.Selection.TypeText("元")
                    End If
                End If

                Globals.ThisAddIn.Application.Selection.TypeText("整")
            End If
            ' Closes the bracket that was opened before the amount, on both the decimal and the
            ' integer paths.
            Globals.ThisAddIn.Application.Selection.TypeText("）")
        Else
            ' Clears mgbx before showing FrmC modally, so FrmC gets a different value from the
            ' "wc" that 更新值 sets.
            mgbx = ""
            Dim frm As New FrmC
            frm.ShowDialog()
        End If

    End Sub
#End Region

    Public Sub 屏幕画笔(ByVal control As Microsoft.Office.Core.IRibbonControl)
        Dim frm As New 屏幕画笔
        frm.Show()
    End Sub
    Public Sub 合并(ByVal control As Microsoft.Office.Core.IRibbonControl)
        Dim frm As New 合并文档
        frm.Show()
    End Sub
#Region "Helpers"

    ''' <summary>
    ''' Finds a manifest resource by name regardless of case, reads the first match to the end, and
    ''' returns that text.
    ''' </summary>
    Private Shared Function GetResourceText(ByVal resourceName As String) As String
        Dim asm As System.Reflection.Assembly = System.Reflection.Assembly.GetExecutingAssembly()
        Dim resourceNames() As String = asm.GetManifestResourceNames()
        For i As Integer = 0 To resourceNames.Length - 1
            ' The comparison is ordinal and ignores case. The loop returns at the first matching
            ' name, so if two names differ only in case, the one earlier in the list wins.
            If String.Compare(resourceName, resourceNames(i), StringComparison.OrdinalIgnoreCase) = 0 Then
                ' Using disposes the reader, and the stream under it, once the text has been read,
                ' even though Return leaves the block early.
                Using resourceReader As StreamReader = New StreamReader(asm.GetManifestResourceStream(resourceNames(i)))
                    If resourceReader IsNot Nothing Then
                        Return resourceReader.ReadToEnd()
                    End If
                End Using
            End If
        Next
        ' No resource name matched, so GetCustomUI hands Nothing to Office as the markup.
        Return Nothing
    End Function

#End Region

End Class
