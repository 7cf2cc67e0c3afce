' Part of OfficeHost: the host's window. The ribbon's tabs, groups and buttons on top; below,
' the active sheet as an editable grid with workbook and sheet tabs (Excel) or the document's
' text (Word); the add-in's task panes docked at the sides.
Public Class HostWindow
    Inherits Form

    Private ReadOnly _session As HostSession
    Private ReadOnly _ribbon As New TabControl With {.Dock = DockStyle.Top, .Height = 300}
    Private ReadOnly _grid As New DataGridView With {.Dock = DockStyle.Fill, .AllowUserToAddRows = False, .AllowUserToDeleteRows = False}
    Private ReadOnly _sheets As New ToolStrip With {.Dock = DockStyle.Bottom, .GripStyle = ToolStripGripStyle.Hidden}
    Private ReadOnly _text As New TextBox With {.Dock = DockStyle.Fill, .Multiline = True, .ScrollBars = ScrollBars.Both, .HideSelection = False}
    Private ReadOnly _refresh As New Timer With {.Interval = 200}
    Private _dirty As Boolean = True
    Private _drawing As Boolean

    Public Sub New(session As HostSession)
        _session = session
        Text = If(session.Excel IsNot Nothing, "Excel (OfficeHost)", "Word (OfficeHost)")
        Width = 1200 : Height = 800
        For Each t In session.Tabs
            Dim page As New TabPage(t.Label)
            Dim flow As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .AutoScroll = True}
            For Each group In t.Groups
                Dim box As New GroupBox With {.Text = group.Label}
                ' Rows laid out here: Mono's wrapping FlowLayoutPanel sizes a long group short and hides its last buttons.
                Dim x = 6, y = 18, rowHeight = 0, widest = 0
                For Each b In group.Buttons
                    Dim view = b
                    Dim button As Control
                    If b.Toggle Then
                        ' Ribbon buttons show only their labels, without the images and the large
                        ' and small sizes that Office draws.
                        button = New CheckBox With {.Text = b.Label, .Appearance = Appearance.Button, .AutoSize = True}
                    Else
                        button = New Button With {.Text = b.Label, .AutoSize = True}
                    End If
                    AddHandler button.Click, Sub() RunHandler(view)
                    Dim wanted = button.GetPreferredSize(System.Drawing.Size.Empty)
                    If x > 6 AndAlso x + wanted.Width > 1150 Then x = 6 : y += rowHeight + 3 : rowHeight = 0
                    button.Bounds = New Rectangle(x, y, wanted.Width, wanted.Height)
                    x += wanted.Width + 3 : rowHeight = Math.Max(rowHeight, wanted.Height) : widest = Math.Max(widest, x)
                    box.Controls.Add(button)
                Next
                box.Size = New Size(widest + 6, y + rowHeight + 8)
                flow.Controls.Add(box)
            Next
            page.Controls.Add(flow)
            _ribbon.TabPages.Add(page)
        Next
        If session.Excel IsNot Nothing Then
            Controls.Add(_grid)
            Controls.Add(_sheets)
            AddHandler session.Excel.Changed, Sub() _dirty = True
            AddHandler _grid.CellBeginEdit, AddressOf BeginEdit
            AddHandler _grid.CellEndEdit, AddressOf EndEdit
            AddHandler _grid.SelectionChanged, AddressOf SelectCells
            AddHandler _grid.CellPainting, AddressOf MarkComment
        Else
            Controls.Add(_text)
            AddHandler session.Word.Changed, Sub() _dirty = True
            AddHandler _text.TextChanged, AddressOf TextEdited
            AddHandler _text.MouseUp, Sub() SelectText()
            AddHandler _text.KeyUp, Sub() SelectText()
        End If
        Controls.Add(_ribbon)
        AddHandler Microsoft.Office.Tools.CustomTaskPaneCollection.PaneAdded, AddressOf DockPane
        AddHandler _refresh.Tick, Sub() If _dirty Then Redraw()
        _refresh.Start()
    End Sub

    ''' <summary>A handler's failure is shown, not fatal: the host stays up.</summary>
    Private Sub RunHandler(view As RibbonButtonView)
        Try
            view.Click()
        Catch ex As Exception
            MessageBox.Show(ex.Message, view.Label)
        End Try
        _dirty = True
    End Sub

    Private Sub DockPane(sender As Object, e As EventArgs)
        Dim pane = CType(sender, Microsoft.Office.Tools.CustomTaskPane)
        Dim holder As New Panel With {.Width = pane.Width, .Visible = False}
        pane.Control.Dock = DockStyle.Fill
        holder.Controls.Add(pane.Control)
        Controls.Add(holder)
        ' Docking runs from the back: the ribbon takes the top, then the pane its side, the grid the rest.
        holder.SendToBack()
        _ribbon.SendToBack()
        Dim place = Sub()
                        ' Top and bottom dock positions both land on the right side here, whereas
                        ' Office docks a task pane at the top or bottom of the window when asked.
                        holder.Dock = If(pane.DockPosition = Microsoft.Office.Core.MsoCTPDockPosition.msoCTPDockPositionLeft, DockStyle.Left, DockStyle.Right)
                        holder.Visible = pane.Visible
                    End Sub
        AddHandler pane.VisibleChanged, Sub() place()
        AddHandler pane.DockPositionChanged, Sub() place()
        place()
    End Sub

    Private Sub Redraw()
        _dirty = False
        _drawing = True
        Try
            If _session.Excel IsNot Nothing Then RedrawSheet() Else RedrawText()
        Finally
            _drawing = False
        End Try
    End Sub

    Private Sub RedrawSheet()
        Dim app = _session.Excel
        Dim sheet As Excel.Worksheet = app.ActiveSheet
        _sheets.Items.Clear()
        For Each wb As Excel.Workbook In app.Workbooks
            Dim book = wb
            Dim bookButton As New ToolStripDropDownButton(wb.Name) With {.Font = If(wb Is app.ActiveWorkbook, New Font(_sheets.Font, FontStyle.Bold), _sheets.Font)}
            For Each ws As Excel.Worksheet In wb.Worksheets
                Dim target = ws
                bookButton.DropDownItems.Add(ws.Name, Nothing, Sub() target.Activate())
            Next
            _sheets.Items.Add(bookButton)
        Next
        _sheets.Items.Add(New ToolStripSeparator())
        If sheet Is Nothing Then
            _grid.Rows.Clear()
            Return
        End If
        For Each ws As Excel.Worksheet In sheet.Parent.Worksheets
            Dim target = ws
            Dim b As New ToolStripButton(ws.Name) With {.Checked = ws Is sheet}
            AddHandler b.Click, Sub() target.Activate()
            _sheets.Items.Add(b)
        Next
        Dim used = sheet.UsedRange
        ' Only the used range plus a margin is shown, at least 40 rows and 12 columns. Columns
        ' keep the grid's width instead of the sheet's column widths, unlike Excel's full grid.
        Dim rows = Math.Max(40, used.Row + used.Rows.Count + 5), cols = Math.Max(12, used.Column + used.Columns.Count + 2)
        If _grid.ColumnCount <> cols Then
            _grid.ColumnCount = cols
            For c = 1 To cols
                _grid.Columns(c - 1).HeaderText = Excel.Range.ColumnName(c)
                _grid.Columns(c - 1).SortMode = DataGridViewColumnSortMode.NotSortable
            Next
        End If
        If _grid.RowCount <> rows Then _grid.RowCount = rows
        Dim zoom = CSng(app.ActiveWindow.Zoom) / 100
        If _grid.DefaultCellStyle.Font Is Nothing OrElse _grid.DefaultCellStyle.Font.Size <> 9 * zoom Then _grid.DefaultCellStyle.Font = New Font(_grid.Font.FontFamily, 9 * zoom)
        For c = 1 To cols
            _grid.Columns(c - 1).Visible = Not CBool(sheet.Columns(c).Hidden)
        Next
        For r = 1 To rows
            _grid.Rows(r - 1).HeaderCell.Value = CStr(r)
            For c = 1 To cols
                Dim cell = sheet.Cells(r, c)
                _grid.Rows(r - 1).Cells(c - 1).Value = CStr(cell.Text)
                Dim bgr = CLng(cell.Interior.Color)
                _grid.Rows(r - 1).Cells(c - 1).Style.BackColor = Color.FromArgb(CInt(bgr And 255), CInt((bgr >> 8) And 255), CInt((bgr >> 16) And 255))
                bgr = CLng(cell.Font.Color)
                _grid.Rows(r - 1).Cells(c - 1).Style.ForeColor = Color.FromArgb(CInt(bgr And 255), CInt((bgr >> 8) And 255), CInt((bgr >> 16) And 255))
                _grid.Rows(r - 1).Cells(c - 1).ToolTipText = If(cell.Comment Is Nothing, "", If(cell.Comment.Shape.Picture, cell.Comment.Text()))
            Next
            _grid.Rows(r - 1).Visible = Not CBool(sheet.Rows(r).Hidden)
            ' Rows as tall as the sheet's, scaled so that 13.5 points fit the grid's 9-point text.
            If _grid.Rows(r - 1).Visible Then _grid.Rows(r - 1).Height = CInt(CDbl(sheet.Rows(r).RowHeight) * 22 / 13.5 * zoom)
        Next
        ' The current cell first: setting it clears the grid's selection.
        Dim active = app.ActiveCell
        If active.Row <= rows AndAlso active.Column <= cols AndAlso _grid.Rows(active.Row - 1).Visible AndAlso _grid.Columns(active.Column - 1).Visible Then _grid.CurrentCell = _grid.Rows(active.Row - 1).Cells(active.Column - 1)
        Dim sel As Excel.Range = app.Selection
        _grid.ClearSelection()
        For r = sel.Row To Math.Min(sel.Row + sel.Rows.Count - 1, rows)
            For c = sel.Column To Math.Min(sel.Column + sel.Columns.Count - 1, cols)
                _grid.Rows(r - 1).Cells(c - 1).Selected = True
            Next
        Next
    End Sub

    ''' <summary>A cell with a comment gets Excel's red mark in its top right corner.</summary>
    Private Sub MarkComment(sender As Object, e As DataGridViewCellPaintingEventArgs)
        If e.RowIndex < 0 OrElse e.ColumnIndex < 0 OrElse _session.Excel.ActiveSheet.Cells(e.RowIndex + 1, e.ColumnIndex + 1).Comment Is Nothing Then Return
        e.Paint(e.CellBounds, DataGridViewPaintParts.All)
        Dim r = e.CellBounds
        e.Graphics.FillPolygon(Brushes.Red, {New Point(r.Right - 8, r.Top), New Point(r.Right - 1, r.Top), New Point(r.Right - 1, r.Top + 7)})
        e.Handled = True
    End Sub

    Private Sub BeginEdit(sender As Object, e As DataGridViewCellCancelEventArgs)
        ' A protected sheet's locked cells refuse typing, as in Excel.
        e.Cancel = _session.Excel.ActiveSheet.ProtectContents AndAlso _session.Excel.ActiveSheet.Cells(e.RowIndex + 1, e.ColumnIndex + 1).Locked
        If e.Cancel Then Return
        _grid.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = CStr(_session.Excel.ActiveSheet.Cells(e.RowIndex + 1, e.ColumnIndex + 1).Formula)
    End Sub

    Private Sub EndEdit(sender As Object, e As DataGridViewCellEventArgs)
        Dim cell As Excel.Range = _session.Excel.ActiveSheet.Cells(e.RowIndex + 1, e.ColumnIndex + 1)
        cell.Formula = Convert.ToString(_grid.Rows(e.RowIndex).Cells(e.ColumnIndex).Value)
        _grid.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = CStr(cell.Text) ' a formula shows its result at once
    End Sub

    ''' <summary>The grid's selection becomes the sheet's: the block it spans, the current cell active.</summary>
    Private Sub SelectCells(sender As Object, e As EventArgs)
        If _drawing OrElse _grid.SelectedCells.Count = 0 OrElse _grid.CurrentCell Is Nothing Then Return
        Dim cells = _grid.SelectedCells.Cast(Of DataGridViewCell)().ToList()
        Dim sheet As Excel.Worksheet = _session.Excel.ActiveSheet, dirty = _dirty
        _drawing = True
        Try
            ' Only the one block spanning all grid-selected cells is selected. A selection of
            ' separate areas therefore becomes its bounding rectangle, where Excel keeps several
            ' areas.
            sheet.Range(sheet.Cells(cells.Min(Function(c) c.RowIndex) + 1, cells.Min(Function(c) c.ColumnIndex) + 1), sheet.Cells(cells.Max(Function(c) c.RowIndex) + 1, cells.Max(Function(c) c.ColumnIndex) + 1)).Select()
            sheet.Cells(_grid.CurrentCell.RowIndex + 1, _grid.CurrentCell.ColumnIndex + 1).Activate()
        Finally
            _drawing = False
        End Try
        _dirty = dirty ' selecting changes nothing to draw; an edit just ended still does
    End Sub

    Private Sub RedrawText()
        Dim doc = _session.Word.ActiveDocument
        Dim text = If(doc Is Nothing, "", doc.Content.Text.Replace(vbCr, vbCrLf))
        If _text.Text <> text Then _text.Text = text
        If doc IsNot Nothing Then
            Dim sel = _session.Word.Selection
            _text.Select(ToBox(doc, sel.Start), ToBox(doc, sel.End) - ToBox(doc, sel.Start))
        End If
    End Sub

    ''' <summary>Positions in the box count two characters for each paragraph mark before them.</summary>
    Private Shared Function ToBox(doc As Word.Document, position As Integer) As Integer
        Return position + doc.Content.Text.Substring(0, position).Count(Function(ch) ch = vbCr)
    End Function

    Private Function FromBox(position As Integer) As Integer
        Return position - _text.Text.Substring(0, position).Split(New String() {vbCrLf}, StringSplitOptions.None).Length + 1
    End Function

    Private Sub TextEdited(sender As Object, e As EventArgs)
        If _drawing OrElse _session.Word.ActiveDocument Is Nothing Then Return
        Dim doc = _session.Word.ActiveDocument
        _drawing = True
        ' The whole document text is replaced on every edit. Document.Replace therefore drops
        ' every field whenever the old text was not empty, whereas Word keeps the fields that an
        ' edit does not touch.
        doc.Content.Text = _text.Text.Replace(vbCrLf, vbCr)
        _drawing = False
        SelectText()
    End Sub

    Private Sub SelectText()
        Dim sel = _session.Word.Selection
        If sel Is Nothing Then Return
        sel.Start = FromBox(_text.SelectionStart)
        sel.End = FromBox(_text.SelectionStart + _text.SelectionLength)
    End Sub
End Class
