' Part of OfficeHost: a cell formula that is one call of a worksheet function of IxtaVex's
' automation add-in (zdyhs), such as =syriniaDXR(A1) or =syriniaNLOOK(A2,D2:F9,2), is computed
' as Excel calls such a function: a reference goes as a Range to a Range or Variant parameter,
' else as the cell's value; literals as numbers, texts and TRUE/FALSE. Other formulas stay as written.
Public Module Formulas
    Private _functions As IxtaVex.zdyhs

    ''' <summary>The text the cell shows for such a formula; Nothing for any other cell.</summary>
    Public Function Result(cell As Excel.Range) As String
        Dim m = Text.RegularExpressions.Regex.Match(CStr(cell.Formula), "^=\s*(\w+)\s*\((.*)\)\s*$")
        If Not cell.HasFormula OrElse Not m.Success Then Return Nothing
        Dim method = GetType(IxtaVex.zdyhs).GetMethod(m.Groups(1).Value, Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)
        If method Is Nothing Then Return Nothing
        If _functions Is Nothing Then _functions = New IxtaVex.zdyhs()
        Dim params = method.GetParameters(), args As New List(Of Object)
        Try
            For Each written In Arguments(m.Groups(2).Value)
                Dim p = params(Math.Min(args.Count, params.Length - 1))
                args.Add(Argument(cell, written.Trim(), If(p.ParameterType.IsArray, p.ParameterType.GetElementType(), p.ParameterType)))
            Next
            Dim value = CallByName(_functions, method.Name, CallType.Method, args.ToArray())
            If TypeOf value Is Runtime.InteropServices.ErrorWrapper Then Return "#VALUE!"
            Return If(TypeOf value Is Boolean, CStr(value).ToUpperInvariant(), CStr(If(value, 0)))
        Catch ex As Exception
            Return "#VALUE!"
        End Try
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
