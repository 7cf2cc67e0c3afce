Imports Microsoft.Office.Interop
Imports System.Math

''' <summary>
''' Module with no members; the worksheet functions are declared in zdyhs.
''' </summary>
Public Module Module1
End Module
