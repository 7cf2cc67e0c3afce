' Part of OfficeHost: what a formula cell reads as, handed to the Excel stand-in when the host
' starts (Application.FormulaResults). A formula that is one call of a worksheet function of
' IxtaVex's automation add-in (zdyhs), such as =syriniaDXR(A1) or =syriniaNLOOK(A2,D2:F9,2), is
' computed as Excel calls such a function: a reference goes as a Range to a Range or Variant
' parameter, else as the cell's value; literals as numbers, texts and TRUE/FALSE. Arithmetic of
' numbers and cells gives its value; a function that neither Excel (of those the add-ins write)
' nor zdyhs has gives #NAME?; every formula on a circle of references reads 0. Other formulas
' are not known here and read as written.
Public Module Formulas
    Private _functions As IxtaVex.zdyhs
    Private ReadOnly ExcelFunctions As String() = {"AVERAGE", "COUNTIF", "HYPERLINK", "IF", "MIN", "SUM"}

    Private ReadOnly Working As New HashSet(Of (Object, String))
    Private _circular As Boolean

    ''' <summary>The cell's result; 0 while its references lead back to a cell being worked out,
    ''' as Excel shows a circular reference.</summary>
    Public Function Result(cell As Excel.Range) As Object
        Dim key = (cell.Worksheet, CStr(cell.Address))
        If Not Working.Add(key) Then _circular = True : Return 0
        Try
            Dim value = Worked(cell)
            Return If(_circular, 0, value)
        Finally
            Working.Remove(key)
            If Working.Count = 0 Then _circular = False
        End Try
    End Function

    ''' <summary>The cell's own result: a zdyhs call's value (#VALUE! when it fails), a sum's number,
    ''' #NAME?; Nothing for any other cell.</summary>
    Private Function Worked(cell As Excel.Range) As Object
        If Not cell.HasFormula Then Return Nothing
        Dim formula = CStr(cell.Formula)
        Dim m = Text.RegularExpressions.Regex.Match(formula, "^=\s*(\w+)\s*\((.*)\)\s*$")
        Dim method = If(m.Success, AddInFunction(m.Groups(1).Value), Nothing)
        If method Is Nothing Then Return Reckoned(cell, formula)
        If _functions Is Nothing Then _functions = New IxtaVex.zdyhs()
        Dim params = method.GetParameters(), args As New List(Of Object)
        Try
            For Each written In Arguments(m.Groups(2).Value)
                Dim p = params(Math.Min(args.Count, params.Length - 1))
                args.Add(Argument(cell, written.Trim(), If(p.ParameterType.IsArray, p.ParameterType.GetElementType(), p.ParameterType)))
            Next
            Dim value = CallByName(_functions, method.Name, CallType.Method, args.ToArray())
            If TypeOf value Is Runtime.InteropServices.ErrorWrapper Then Return "#VALUE!"
            Return If(value, 0)
        Catch ex As Exception
            Return "#VALUE!"
        End Try
    End Function

    ''' <summary>The zdyhs function of that name, or Nothing.</summary>
    Private Function AddInFunction(name As String) As Reflection.MethodInfo
        Return GetType(IxtaVex.zdyhs).GetMethod(name, Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)
    End Function

    ''' <summary>A formula that is no zdyhs call: the value of its arithmetic, #NAME? for a function
    ''' nobody has, else Nothing.</summary>
    Private Function Reckoned(cell As Excel.Range, formula As String) As Object
        Try
            Dim sum = Text.RegularExpressions.Regex.Replace(formula.Substring(1), "\$?\b[A-Za-z]{1,3}\$?\d+\b", Function(r) Convert.ToString(If(cell.Worksheet.Range(r.Value).Value, 0), Globalization.CultureInfo.InvariantCulture))
            Dim value = cell.Application.Evaluate(sum)
            If Not TypeOf value Is Runtime.InteropServices.ErrorWrapper Then Return value
        Catch ex As Exception
        End Try
        For Each name As Text.RegularExpressions.Match In Text.RegularExpressions.Regex.Matches(Text.RegularExpressions.Regex.Replace(formula, """[^""]*""", ""), "([\w.]+)\s*\(")
            If Not ExcelFunctions.Contains(name.Groups(1).Value.ToUpperInvariant()) AndAlso AddInFunction(name.Groups(1).Value) Is Nothing Then Return "#NAME?"
        Next
        Return Nothing
    End Function

    ''' <summary>The arguments' texts, split at the commas outside quotes and brackets.</summary>
    Private Function Arguments(list As String) As List(Of String)
        Dim result As New List(Of String), depth = 0, quoted = False, start = 0
        If list.Trim() = "" Then Return result
        For i = 0 To list.Length - 1
            If list(i) = """"c Then quoted = Not quoted
            If Not quoted AndAlso list(i) = "("c Then depth += 1
            If Not quoted AndAlso list(i) = ")"c Then depth -= 1
            If Not quoted AndAlso depth = 0 AndAlso list(i) = ","c Then
                result.Add(list.Substring(start, i - start))
                start = i + 1
            End If
        Next
        result.Add(list.Substring(start))
        Return result
    End Function

    Private Function Argument(cell As Excel.Range, text As String, type As Type) As Object
        Dim d As Double, v As Object
        If text.StartsWith("""") AndAlso text.EndsWith("""") AndAlso text.Length > 1 Then
            v = text.Substring(1, text.Length - 2).Replace("""""", """")
        ElseIf Double.TryParse(text, Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, d) Then
            v = d
        ElseIf text.ToUpperInvariant() = "TRUE" OrElse text.ToUpperInvariant() = "FALSE" Then
            v = text.ToUpperInvariant() = "TRUE"
        Else
            Dim r = If(text.Contains("!"), cell.Application.Range(text), cell.Worksheet.Range(text))
            If type Is GetType(Excel.Range) OrElse type Is GetType(Object) Then Return r
            v = r.Item(1, 1).Value
        End If
        ' Excel hands an empty cell over as 0 or "", and a number to a Date parameter as a date serial.
        If v Is Nothing Then v = If(type Is GetType(String), "", CObj(0.0))
        If type Is GetType(Date) AndAlso TypeOf v Is Double Then v = Date.FromOADate(CDbl(v))
        Return v
    End Function
End Module
