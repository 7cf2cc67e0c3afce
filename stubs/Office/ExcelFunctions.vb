' Part of the Excel stand-in: Excel's own worksheet functions that the add-ins call through
' Application and WorksheetFunction, computed here, and the host's pickers.
Namespace Interop.Excel

    Partial Public Class Application
        Private ReadOnly _functions As New WorksheetFunction()
        Private ReadOnly _comAddIns As New List(Of Core.COMAddIn)

        ''' <summary>Set by the host: what a formula cell reads as (Range.Value, Range.Text), or Nothing
        ''' where that is not known.</summary>
        Public Property FormulaResults As Func(Of Range, Object)

        Public ReadOnly Property WorksheetFunction As WorksheetFunction
            Get
                Return _functions
            End Get
        End Property

        Public ReadOnly Property COMAddIns As List(Of Core.COMAddIn)
            Get
                Return _comAddIns
            End Get
        End Property

        ''' <summary>Marks a function for recalculation; there is no recalculation here.</summary>
        Public Sub Volatile(Optional Volatile As Object = True)
        End Sub

        Public Function Round(Arg1 As Double, Arg2 As Double) As Double
            ' Negative digits throw here, as Math.Round takes only 0 to 15, unlike Excel, where
            ' ROUND(1234, -2) gives 1200.
            Return Math.Round(Arg1, CInt(Arg2), MidpointRounding.AwayFromZero)
        End Function

        Public Function Int(Arg1 As Double) As Double
            Return Math.Floor(Arg1)
        End Function

        Public Function IsEven(Arg1 As Object) As Boolean
            Return CLng(Math.Truncate(CDbl(Arg1))) Mod 2 = 0
        End Function

        ''' <summary>Excel's TRIM: no spaces at either end and single spaces inside.</summary>
        Public Function Trim(Arg1 As Object) As String
            Return System.Text.RegularExpressions.Regex.Replace(Convert.ToString(If(TypeOf Arg1 Is Range, CType(Arg1, Range).Value, Arg1)).Trim(" "c), " {2,}", " ")
        End Function

        Public Function Choose(Arg1 As Object, ParamArray Args() As Object) As Object
            ' CInt rounds the index, so 1.7 picks the second item, and an index out of range
            ' throws, unlike Excel, which truncates the index and gives #VALUE!.
            Return Args(CInt(Arg1) - 1)
        End Function

        ''' <summary>Return type 2 counts Monday as 1; type 1 (the default) Sunday as 1.</summary>
        Public Function Weekday(Arg1 As Object, Optional Arg2 As Object = 1) As Integer
            Dim d = CInt(CDate(Arg1).DayOfWeek)
            ' Every return type but 2 is read as type 1 here, unlike Excel, where type 3 counts
            ' Monday as 0.
            If CInt(Arg2) = 2 Then Return If(d = 0, 7, d)
            Return d + 1
        End Function

        ''' <summary>Arithmetic on numbers (+ - * / ^ and brackets), in doubles as Excel computes, as
        ''' syriniaXXR builds it. A text that is no such sum gives Excel's #VALUE! error value.</summary>
        Public Function Evaluate(Name As Object) As Object
            Dim s = CStr(Name).Replace(" ", ""), i = 0
            Try
                Dim v = Sum(s, i)
                If i = s.Length Then Return v
            Catch ex As Exception
            End Try
            Return New System.Runtime.InteropServices.ErrorWrapper(-2146826273)
        End Function

        Private Function Sum(s As String, ByRef i As Integer) As Double
            Dim v = Product(s, i)
            Do While i < s.Length AndAlso (s(i) = "+"c OrElse s(i) = "-"c)
                i += 1
                v += If(s(i - 1) = "+"c, 1, -1) * Product(s, i)
            Loop
            Return v
        End Function

        Private Function Product(s As String, ByRef i As Integer) As Double
            Dim v = Power(s, i)
            Do While i < s.Length AndAlso (s(i) = "*"c OrElse s(i) = "/"c)
                i += 1
                ' Dividing by zero returns an infinity or NaN as the value here, unlike Excel's
                ' #DIV/0! error.
                v = If(s(i - 1) = "*"c, v * Power(s, i), v / Power(s, i))
            Loop
            Return v
        End Function

        Private Function Power(s As String, ByRef i As Integer) As Double
            Dim v As Double
            If s(i) = "-"c Then
                i += 1
                ' Negation binds looser than ^ here, so "-2^2" gives -4, unlike Excel, which gives
                ' 4.
                v = -Power(s, i)
            ElseIf s(i) = "("c Then
                i += 1
                v = Sum(s, i)
                If s(i) <> ")"c Then Throw New FormatException()
                i += 1
            Else
                Dim n = i
                Do While i < s.Length AndAlso (Char.IsDigit(s(i)) OrElse s(i) = "."c OrElse s(i) = "E"c OrElse (i > n AndAlso s(i - 1) = "E"c))
                    i += 1
                Loop
                v = Double.Parse(s.Substring(n, i - n), Globalization.CultureInfo.InvariantCulture)
            End If
            If i < s.Length AndAlso s(i) = "^"c Then
                i += 1
                ' The recursion makes ^ right-associative, so "2^3^2" gives 512, unlike Excel,
                ' which gives 64.
                v = v ^ Power(s, i)
            End If
            Return v
        End Function

        ''' <summary>The sheet a reference names ("Sheet2!A1", "'[Book.txt]Sheet2'!A1"), else the active one.</summary>
        Friend Function SheetOf(Reference As Object) As Worksheet
            Dim s = TryCast(Reference, String)
            If s Is Nothing OrElse Not s.Contains("!") Then Return Sheet
            Dim name = s.Substring(0, s.LastIndexOf("!")).Trim("'"c), book = ActiveWorkbook
            If name.StartsWith("[") Then
                book = Workbooks(name.Substring(1, name.IndexOf("]") - 1))
                name = name.Substring(name.IndexOf("]") + 1)
            End If
            Return book.Worksheets(name)
        End Function

        Public Function Text(Arg1 As Object, Arg2 As String) As String
            Return NumberText.Format(If(TypeOf Arg1 Is Range, CType(Arg1, Range).Value, Arg1), Arg2)
        End Function
    End Class

    Public Class WorksheetFunction
        Public Function Index(Arg1 As Object, Arg2 As Object, Optional Arg3 As Object = Nothing) As Object
            Dim r = CType(Arg1, Range)
            If Arg3 Is Nothing AndAlso r.LastColumn = r.Column Then Return r.Item(CInt(Arg2), 1).Value
            If Arg3 Is Nothing AndAlso r.LastRow = r.Row Then Return r.Item(1, CInt(Arg2)).Value
            Return r.Item(CInt(Arg2), CInt(If(Arg3, 1))).Value
        End Function

        ''' <summary>Exact match (type 0) with * and ? wildcards on text cells; 1-based position.</summary>
        Public Function Match(Arg1 As Object, Arg2 As Object, Optional Arg3 As Object = 1) As Double
            Dim i = 0
            ' Arg3 is ignored, so every search is exact, unlike Excel's default type 1, which
            ' finds the nearest lower value in sorted data.
            For Each cell As Range In CType(Arg2, Range)
                i += 1
                If Matches(cell.Value, Arg1) Then Return i
            Next
            Throw New System.Runtime.InteropServices.COMException("无法取得 WorksheetFunction 类的 Match 属性")
        End Function

        Public Function CountIf(Arg1 As Object, Arg2 As Object) As Double
            Dim n = 0
            For Each cell As Range In CType(Arg1, Range)
                ' Criteria such as ">5" are compared as plain text here, unlike Excel's COUNTIF,
                ' which applies the operator.
                If Matches(cell.Value, Arg2) Then n += 1
            Next
            Return n
        End Function

        Private Shared Function Matches(value As Object, criteria As Object) As Boolean
            If value Is Nothing Then Return False
            If TypeOf criteria Is String AndAlso (CStr(criteria).Contains("*") OrElse CStr(criteria).Contains("?")) Then
                If Not TypeOf value Is String Then Return False ' wildcards match text only
                Dim pattern = "^" & System.Text.RegularExpressions.Regex.Escape(CStr(criteria)).Replace("\*", ".*").Replace("\?", ".") & "$"
                Return System.Text.RegularExpressions.Regex.IsMatch(Convert.ToString(value), pattern, System.Text.RegularExpressions.RegexOptions.IgnoreCase)
            End If
            If IsNumeric(value) AndAlso IsNumeric(criteria) Then Return CDbl(value) = CDbl(criteria)
            Return String.Equals(Convert.ToString(value), Convert.ToString(criteria), StringComparison.OrdinalIgnoreCase)
        End Function
    End Class

    ''' <summary>Excel's TEXT formats that the add-ins use: day names and Chinese capitals.</summary>
    Public Module NumberText
        Public Function Format(value As Object, fmt As String) As String
            Select Case fmt
                Case "aaaa"
                    Return New Globalization.CultureInfo("zh-CN").DateTimeFormat.GetDayName(DayOf(value))
                Case "DDDD"
                    Return Globalization.CultureInfo.InvariantCulture.DateTimeFormat.GetDayName(DayOf(value))
                Case "[DBNum2]"
                    Return Capitals(CLng(Math.Round(CDbl(value))))
            End Select
            Return Microsoft.VisualBasic.Format(value, fmt)
        End Function

        ''' <summary>Excel counts serial day 1 as Sunday 1900-01-01.</summary>
        Private Function DayOf(value As Object) As DayOfWeek
            If TypeOf value Is Date Then Return CDate(value).DayOfWeek
            Return CType((CLng(value) + 6) Mod 7, DayOfWeek)
        End Function

        ''' <summary>Chinese capital numerals: one 零 for each run of zeros inside a group or between groups.</summary>
        Public Function Capitals(n As Long) As String
            If n = 0 Then Return "零"
            If n < 0 Then Return "负" & Capitals(-n)
            Const digits = "零壹贰叁肆伍陆柒捌玖"
            Dim units = {"", "拾", "佰", "仟"}, groups = {"", "万", "亿", "万亿"}
            Dim result = "", g = 0, zero = False
            Do While n > 0
                Dim part = CInt(n Mod 10000), text = ""
                Dim pending = False
                For i = 0 To 3
                    Dim d = (part \ CInt(10 ^ i)) Mod 10
                    If d = 0 Then
                        If text <> "" Then pending = True
                    Else
                        text = digits(d) & units(i) & If(pending, "零", "") & text
                        pending = False
                    End If
                Next
                If part <> 0 Then
                    result = text & groups(g) & If(zero AndAlso result <> "", "零", "") & result
                    zero = part < 1000
                Else
                    zero = result <> ""
                End If
                n \= 10000
                g += 1
            Loop
            Return result
        End Function
    End Module

End Namespace
