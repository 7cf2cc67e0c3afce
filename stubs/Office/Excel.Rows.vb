' Part of the Excel stand-in: inserting and deleting whole rows, and merged areas.
Namespace Interop.Excel

    Partial Public Class Worksheet
        ''' <summary>The sheet's merged blocks.</summary>
        Friend Merged As New List(Of Range)

        ''' <summary>n &gt; 0 inserts n empty rows before row at; n &lt; 0 deletes -n rows from row at.
        ''' Cells, merged blocks, hidden rows and row heights below move; a block that loses all its rows goes.</summary>
        Friend Sub ShiftRows(at As Integer, n As Integer)
            Dim last = at - n - 1
            Dim map = Function(r As Integer, top As Boolean) As Integer
                          If n > 0 Then Return If(r >= at, r + n, r)
                          If r > last Then Return r + n
                          If r >= at Then Return If(top, at, at - 1)
                          Return r
                      End Function
            Dim moved = CellMap.ToList()
            CellMap.Clear()
            For Each kv In moved
                Dim r = CInt(kv.Key \ ColumnLimit)
                If n < 0 AndAlso r >= at AndAlso r <= last Then Continue For
                CellMap(map(r, True) * ColumnLimit + kv.Key Mod ColumnLimit) = kv.Value
            Next
            Merged = Merged.Select(Function(m) New Range(Me, map(m.Row, True), m.Column, map(m.LastRow, False), m.LastColumn)).Where(Function(m) m.LastRow >= m.Row AndAlso m.CellCount > 1).ToList()
            Dim hidden = HiddenRows.Where(Function(r) n > 0 OrElse r < at OrElse r > last).Select(Function(r) map(r, True)).ToList()
            HiddenRows.Clear()
            HiddenRows.UnionWith(hidden)
            Dim heights = RowHeights.Where(Function(h) n > 0 OrElse h.Key < at OrElse h.Key > last).ToList()
            RowHeights.Clear()
            For Each h In heights
                RowHeights(map(h.Key, True)) = h.Value
            Next
            Application.RaiseChanged()
        End Sub
    End Class

    Partial Public Class Range
        Private Function Overlaps(m As Range) As Boolean
            Return m.Row <= LastRow AndAlso m.LastRow >= Row AndAlso m.Column <= LastColumn AndAlso m.LastColumn >= Column
        End Function

        ''' <summary>Inserts as many whole rows as the range spans, above it (as EntireRow.Insert).</summary>
        Public Function Insert(Optional Shift As Object = Nothing, Optional CopyOrigin As Object = Nothing) As Object
            _sheet.ShiftRows(Row, LastRow - Row + 1)
            Return True
        End Function

        ''' <summary>Deletes the whole rows the range spans (as EntireRow.Delete).</summary>
        Public Function Delete(Optional Shift As Object = Nothing) As Object
            _sheet.ShiftRows(Row, Row - LastRow - 1)
            Return True
        End Function

        ''' <summary>Merges the block; as in Excel, only the top-left cell keeps its content.</summary>
        Public Sub Merge(Optional Across As Object = Nothing)
            UnMerge()
            For Each c As Range In Cells
                If c.Row <> Row OrElse c.Column <> Column Then _sheet.CellMap.Remove(c.Row * Worksheet.ColumnLimit + c.Column)
            Next
            _sheet.Merged.Add(New Range(_sheet, Row, Column, LastRow, LastColumn))
            Application.RaiseChanged()
        End Sub

        ''' <summary>Removes every merged block that the range touches.</summary>
        Public Sub UnMerge()
            _sheet.Merged.RemoveAll(Function(m) Overlaps(m))
            Application.RaiseChanged()
        End Sub

        ''' <summary>True when every cell is merged, False when none is, DBNull when some are.</summary>
        Public ReadOnly Property MergeCells As Object
            Get
                Dim n = _sheet.Merged.Where(Function(m) Overlaps(m)).Sum(Function(m) Application.Intersect(m, Me).CellCount)
                If n = 0 Then Return False
                Return If(n = CellCount, CObj(True), DBNull.Value)
            End Get
        End Property

        ''' <summary>The merged block holding the first cell, or that cell.</summary>
        Public ReadOnly Property MergeArea As Range
            Get
                Dim first As New Range(_sheet, Row, Column, Row, Column)
                Return If(_sheet.Merged.Find(Function(m) first.Overlaps(m)), first)
            End Get
        End Property
    End Class

End Namespace
