Imports Microsoft.Office.Interop
Imports System.Math

''' <summary>
''' Values shared across the add-in: those of the worksheet functions in zdyhs, of the mail
''' screens, and the licence and language markers that the ribbons compare.
''' </summary>
Public Module Module1
    ''' <summary>True only for a registered copy; nothing here registers one.</summary>
    Public jcy As Boolean
    ''' <summary>First rows of the lookups (NLOOK, DLOOK, TLOOK, DGLOOK) and of the birthplaces.</summary>
    Public hsna, hsda, hsta, hsga, hsfa As Long
    ''' <summary>SFZ.inf read once: "A" when read, then the codes and their places.</summary>
    Public sfxxpd As String
    Public sfa(10000), sfb(10000) As String
    Public LicenseKey, Msg As String
    Public GongGaoAddress As String = ""

    ''' <summary>The table of the function catalogue.</summary>
    Public Function MarkGenerator() As String
        Return "函数目录"
    End Function

    Public xzsjr, xgsjr As String
    Public fzl, fzlz, sjrzs, fjzs As Long
    ''' <summary>Recipients (address, name, gender, custom) from index 1 and attachments (path, name, list entry) from 0; 中附件 walks them with For Each before any is filled.</summary>
    Public arsjr1(10000), arsjr2(10000), arsjr3(10000), arsjr4(10000), arfj(10000), arfjm(10000), arfjx(10000) As String
    Private _分发 As 分发窗体

    ''' <summary>The one send window, made again once it was closed.</summary>
    Public ReadOnly Property 分发 As 分发窗体
        Get
            If _分发 Is Nothing OrElse _分发.IsDisposed Then _分发 = New 分发窗体()
            Return _分发
        End Get
    End Property
End Module
