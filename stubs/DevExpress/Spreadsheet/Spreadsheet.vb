' Stand-in for DevExpress Spreadsheet (Workbook, WorksheetCollection, Worksheet, Cell, CellRange) and
' DevExpress XtraSpreadsheet SpreadsheetControl. A worksheet holds its cells (value and fill colour)
' addressed by A1 references; the control draws the active sheet as a grid of cells with column
' letters and row numbers, sheet tabs below it, scrolls it, selects a cell on click, edits a cell on
' double-click unless ReadOnly, and offers Copy/Clear on right-click unless the popup menu is hidden.
Imports System.ComponentModel

Namespace DevExpress.Spreadsheet

    ''' <summary>A1 reference helpers.</summary>
    Friend Module A1
        ''' <summary>Parses "B3" into zero-based row 2, column 1.</summary>
        Friend Function Parse(reference As String, ByRef row As Integer, ByRef col As Integer) As Boolean
            If String.IsNullOrWhiteSpace(reference) Then Return False
            Dim s = reference.Trim().Replace("$", "").ToUpperInvariant()
            Dim i = 0
            col = 0
            While i < s.Length AndAlso Char.IsLetter(s(i))
                col = col * 26 + (AscW(s(i)) - AscW("A"c) + 1)
                i += 1
            End While
            If i = 0 OrElse i = s.Length Then Return False
            Dim r As Integer
            If Not Integer.TryParse(s.Substring(i), r) OrElse r < 1 Then Return False
            row = r - 1
            col -= 1
            Return True
        End Function

        Friend Function ColumnName(col As Integer) As String
            Dim n = col + 1
            Dim name = ""
            While n > 0
                Dim m = (n - 1) Mod 26
                name = ChrW(AscW("A"c) + m) & name
                n = (n - 1) \ 26
            End While
            Return name
        End Function

        Friend Function Reference(row As Integer, col As Integer) As String
            Return ColumnName(col) & (row + 1).ToString()
        End Function
    End Module

    ''' <summary>One cell of a worksheet.</summary>
    Public Class Cell
        Private ReadOnly _sheet As Worksheet
        Private ReadOnly _row As Integer
        Private ReadOnly _col As Integer

        Friend Sub New(sheet As Worksheet, row As Integer, col As Integer)
            _sheet = sheet
            _row = row
            _col = col
        End Sub

        Public ReadOnly Property Worksheet As Worksheet
            Get
                Return _sheet
            End Get
        End Property

        Public ReadOnly Property RowIndex As Integer
            Get
                Return _row
            End Get
        End Property

        Public ReadOnly Property ColumnIndex As Integer
            Get
                Return _col
            End Get
        End Property

        ''' <summary>
        ''' This stub gives Nothing for a cell that was never set and returns the raw stored object,
        ''' unlike DevExpress, whose Value is a CellValue that is never null and is CellValue.Empty
        ''' for an empty cell.
        ''' </summary>
        Public Property Value As Object
            Get
                Return _sheet.GetData(_row, _col)?.Value
            End Get
            Set(value As Object)
                _sheet.Data(_row, _col).Value = value
                _sheet.Changed()
            End Set
        End Property

        Public ReadOnly Property DisplayText As String
            Get
                Dim v = Value
                ' The value is formatted with the current culture only, with no number format.
                ' DevExpress formats the text with the cell's number format.
                Return If(v Is Nothing, "", Convert.ToString(v, Globalization.CultureInfo.CurrentCulture))
            End Get
        End Property

        ''' <summary>Background colour of the cell (Color.Empty: none).</summary>
        Public Property FillColor As Color
            Get
                Dim d = _sheet.GetData(_row, _col)
                Return If(d Is Nothing, Color.Empty, d.Fill)
            End Get
            Set(value As Color)
                _sheet.Data(_row, _col).Fill = value
                _sheet.Changed()
            End Set
        End Property

    End Class

    ''' <summary>A rectangle of cells.</summary>
    Public Class CellRange
        Private ReadOnly _sheet As Worksheet

        Friend Sub New(sheet As Worksheet, top As Integer, left As Integer, bottom As Integer, right As Integer)
            _sheet = sheet
            TopRowIndex = Math.Min(top, bottom)
            BottomRowIndex = Math.Max(top, bottom)
            LeftColumnIndex = Math.Min(left, right)
            RightColumnIndex = Math.Max(left, right)
        End Sub

        Public ReadOnly Property Worksheet As Worksheet
            Get
                Return _sheet
            End Get
        End Property

        Friend ReadOnly Property TopRowIndex As Integer
        Friend ReadOnly Property BottomRowIndex As Integer
        Friend ReadOnly Property LeftColumnIndex As Integer
        Friend ReadOnly Property RightColumnIndex As Integer

        Public ReadOnly Property RowCount As Integer
            Get
                Return BottomRowIndex - TopRowIndex + 1
            End Get
        End Property

        Public ReadOnly Property ColumnCount As Integer
            Get
                Return RightColumnIndex - LeftColumnIndex + 1
            End Get
        End Property

        Friend Function GetReferenceA1() As String
            Return A1.Reference(TopRowIndex, LeftColumnIndex) & ":" & A1.Reference(BottomRowIndex, RightColumnIndex)
        End Function

        Public Property FillColor As Color
            Get
                Return _sheet.Cells(TopRowIndex, LeftColumnIndex).FillColor
            End Get
            Set(value As Color)
                For r = TopRowIndex To BottomRowIndex
                    For c = LeftColumnIndex To RightColumnIndex
                        _sheet.Data(r, c).Fill = value
                    Next
                Next
                _sheet.Changed()
            End Set
        End Property

        Public Function Contains(row As Integer, col As Integer) As Boolean
            Return row >= TopRowIndex AndAlso row <= BottomRowIndex AndAlso col >= LeftColumnIndex AndAlso col <= RightColumnIndex
        End Function
    End Class

    ''' <summary>The cells of a worksheet, by A1 reference or by row and column.</summary>
    Public Class CellCollection
        Private ReadOnly _sheet As Worksheet

        Friend Sub New(sheet As Worksheet)
            _sheet = sheet
        End Sub

        Default Public ReadOnly Property Item(reference As String) As Cell
            Get
                Dim r, c As Integer
                If Not A1.Parse(reference, r, c) Then Throw New ArgumentException("Not a cell reference: " & reference)
                Return New Cell(_sheet, r, c)
            End Get
        End Property

        Default Public ReadOnly Property Item(row As Integer, column As Integer) As Cell
            Get
                Return New Cell(_sheet, row, column)
            End Get
        End Property
    End Class

    ''' <summary>How a worksheet is viewed.</summary>
    Public Class WorksheetView
        Private ReadOnly _sheet As Worksheet
        Private _zoom As Integer = 100

        Friend Sub New(sheet As Worksheet)
            _sheet = sheet
        End Sub

        ''' <summary>Zoom in percent (10 to 400).</summary>
        Public Property Zoom As Integer
            Get
                Return _zoom
            End Get
            Set(value As Integer)
                _zoom = Math.Max(10, Math.Min(400, value))
                _sheet.Changed()
            End Set
        End Property
    End Class

    ''' <summary>One sheet of cells.</summary>
    Public Class Worksheet
        Friend Class CellData
            Public Value As Object
            Public Fill As Color = Color.Empty
        End Class

        Private ReadOnly _cells As New Dictionary(Of Long, CellData)
        Private ReadOnly _cellCollection As CellCollection
        Private ReadOnly _view As WorksheetView
        Private _name As String
        Private _columnWidth As Integer = 64
        Private _rowHeight As Double = 20
        Friend Workbook As Workbook

        Friend Sub New(workbook As Workbook, name As String)
            Me.Workbook = workbook
            _name = name
            _cellCollection = New CellCollection(Me)
            _view = New WorksheetView(Me)
        End Sub

        Private Shared Function Key(row As Integer, col As Integer) As Long
            Return CLng(row) * 100000L + col
        End Function

        Friend Function GetData(row As Integer, col As Integer) As CellData
            Dim d As CellData = Nothing
            _cells.TryGetValue(Key(row, col), d)
            Return d
        End Function

        Friend Function Data(row As Integer, col As Integer) As CellData
            Dim d = GetData(row, col)
            If d Is Nothing Then
                d = New CellData()
                _cells(Key(row, col)) = d
            End If
            Return d
        End Function

        Friend Sub Changed()
            Workbook?.RaiseChanged()
        End Sub

        Public Property Name As String
            Get
                Return _name
            End Get
            Set(value As String)
                ' This stub refuses only blank and duplicate names. The Excel rules that
                ' DevExpress applies, a limit of 31 characters and a ban on characters such as : /
                ' ? * [ ], are not checked.
                If String.IsNullOrWhiteSpace(value) Then Throw New ArgumentException("A worksheet needs a name.")
                If Workbook IsNot Nothing AndAlso Workbook.Worksheets.Any(Function(w) w IsNot Me AndAlso String.Equals(w.Name, value, StringComparison.OrdinalIgnoreCase)) Then Throw New ArgumentException("A worksheet named " & value & " exists already.")
                _name = value
                Changed()
            End Set
        End Property

        Public ReadOnly Property Cells As CellCollection
            Get
                Return _cellCollection
            End Get
        End Property

        ''' <summary>The range of an A1 reference ("A1:C4" or a single cell).</summary>
        Public ReadOnly Property Range(reference As String) As CellRange
            Get
                Dim parts = reference.Split(":"c)
                Dim r1, c1, r2, c2 As Integer
                If Not A1.Parse(parts(0), r1, c1) Then Throw New ArgumentException("Not a range reference: " & reference)
                If parts.Length > 1 Then
                    If Not A1.Parse(parts(1), r2, c2) Then Throw New ArgumentException("Not a range reference: " & reference)
                Else
                    r2 = r1 : c2 = c1
                End If
                Return New CellRange(Me, r1, c1, r2, c2)
            End Get
        End Property

        Public ReadOnly Property ActiveView As WorksheetView
            Get
                Return _view
            End Get
        End Property

        Public Property DefaultColumnWidthInPixels As Integer
            Get
                Return _columnWidth
            End Get
            Set(value As Integer)
                _columnWidth = Math.Max(4, value)
                Changed()
            End Set
        End Property

        ''' <summary>Default row height (pixels at 100% zoom).</summary>
        Public Property DefaultRowHeight As Double
            Get
                ' This stub reads the value as pixels at 100% zoom, and CellHeight scales it by
                ' the zoom. DevExpress measures DefaultRowHeight in the workbook's units and has a
                ' separate DefaultRowHeightInPixels.
                Return _rowHeight
            End Get
            Set(value As Double)
                _rowHeight = Math.Max(4, value)
                Changed()
            End Set
        End Property

        ''' <summary>The smallest range holding every cell with a value or fill (A1 when the sheet is empty).</summary>
        Public Function GetUsedRange() As CellRange
            Dim used = _cells.Where(Function(kv) kv.Value.Value IsNot Nothing OrElse Not kv.Value.Fill.IsEmpty).Select(Function(kv) kv.Key).ToList()
            If used.Count = 0 Then Return New CellRange(Me, 0, 0, 0, 0)
            Dim rows = used.Select(Function(k) CInt(k \ 100000L)).ToList()
            Dim cols = used.Select(Function(k) CInt(k Mod 100000L)).ToList()
            Return New CellRange(Me, rows.Min(), cols.Min(), rows.Max(), cols.Max())
        End Function

        ''' <summary>Removes the values and formatting of the cells in the range.</summary>
        Public Sub Clear(range As CellRange)
            If range Is Nothing Then Return
            For Each k In _cells.Keys.ToList()
                If range.Contains(CInt(k \ 100000L), CInt(k Mod 100000L)) Then _cells.Remove(k)
            Next
            Changed()
        End Sub
    End Class

    ''' <summary>The sheets of a workbook.</summary>
    Public Class WorksheetCollection
        Implements IEnumerable(Of Worksheet)

        Private ReadOnly _list As New List(Of Worksheet)
        Private ReadOnly _workbook As Workbook
        Private _active As Worksheet

        Friend Sub New(workbook As Workbook)
            _workbook = workbook
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return _list.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As Worksheet
            Get
                Return _list(index)
            End Get
        End Property

        Default Public ReadOnly Property Item(name As String) As Worksheet
            Get
                Dim w = _list.FirstOrDefault(Function(x) String.Equals(x.Name, name, StringComparison.OrdinalIgnoreCase))
                If w Is Nothing Then Throw New ArgumentException("No worksheet named " & name & ".")
                Return w
            End Get
        End Property

        Public Function Contains(name As String) As Boolean
            Return _list.Any(Function(x) String.Equals(x.Name, name, StringComparison.OrdinalIgnoreCase))
        End Function

        Public Function Add() As Worksheet
            Dim n = _list.Count + 1
            While Contains("Sheet" & n)
                n += 1
            End While
            Return Add("Sheet" & n)
        End Function

        Public Function Add(name As String) As Worksheet
            If Contains(name) Then Throw New ArgumentException("A worksheet named " & name & " exists already.")
            Dim w As New Worksheet(_workbook, name)
            _list.Add(w)
            If _active Is Nothing Then _active = w
            _workbook.RaiseChanged()
            Return w
        End Function

        Public Sub RemoveAt(index As Integer)
            Remove(_list(index))
        End Sub

        Public Sub Remove(sheet As Worksheet)
            If _list.Count <= 1 Then Throw New InvalidOperationException("A workbook must keep at least one worksheet.")
            Dim i = _list.IndexOf(sheet)
            If i < 0 Then Return
            _list.RemoveAt(i)
            If _active Is sheet Then _active = _list(Math.Min(i, _list.Count - 1))
            _workbook.RaiseChanged()
        End Sub

        Friend Property ActiveWorksheet As Worksheet
            Get
                Return _active
            End Get
            Set(value As Worksheet)
                If value IsNot Nothing AndAlso _list.Contains(value) Then
                    _active = value
                    _workbook.RaiseChanged()
                End If
            End Set
        End Property

        Public Function GetEnumerator() As IEnumerator(Of Worksheet) Implements IEnumerable(Of Worksheet).GetEnumerator
            Return _list.ToList().GetEnumerator()
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class

    ''' <summary>A workbook: its worksheets (a new workbook has Sheet1).</summary>
    Public Class Workbook
        Private ReadOnly _sheets As WorksheetCollection
        Public Event Changed As EventHandler

        Public Sub New()
            _sheets = New WorksheetCollection(Me)
            _sheets.Add("Sheet1")
        End Sub

        Public ReadOnly Property Worksheets As WorksheetCollection
            Get
                Return _sheets
            End Get
        End Property

        Friend Sub RaiseChanged()
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub
    End Class

End Namespace

Namespace DevExpress.XtraSpreadsheet

    Public Enum DocumentCapability
        [Default] = 0
        Disabled = 1
        Enabled = 2
        Hidden = 3
    End Enum

    Public Class SpreadsheetBehaviorOptions
        Public Property ShowPopupMenu As DocumentCapability = DocumentCapability.Default
    End Class

    Public Class SpreadsheetControlOptions
        Public ReadOnly Property Behavior As New SpreadsheetBehaviorOptions()
    End Class

    ''' <summary>Shows a workbook's active sheet as a grid of cells with sheet tabs.</summary>
    <ToolboxItem(False)>
    Public Class SpreadsheetControl
        Inherits Control

        Private Const HeaderWidth As Integer = 40
        Private Const HeaderHeight As Integer = 20
        Private Const TabsHeight As Integer = 24

        Private ReadOnly _document As New DevExpress.Spreadsheet.Workbook()
        Private ReadOnly _vscroll As New VScrollBar()
        Private ReadOnly _hscroll As New HScrollBar()
        Private ReadOnly _editor As New TextBox() With {.Visible = False, .BorderStyle = BorderStyle.FixedSingle}
        Private _updating As Integer
        Private _selRow As Integer
        Private _selCol As Integer
        Private _firstRow As Integer
        Private _firstCol As Integer

        Public Sub New()
            SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint Or ControlStyles.Selectable, True)
            BackColor = Color.White
            ' These fixed maxima bound how far the grid can scroll in rows and columns. DevExpress
            ' lets the grid reach the full row and column count of a worksheet.
            _vscroll.Maximum = 1000
            _hscroll.Maximum = 200
            Controls.Add(_vscroll)
            Controls.Add(_hscroll)
            Controls.Add(_editor)
            AddHandler _vscroll.ValueChanged, Sub(s, e)
                                                  _firstRow = _vscroll.Value
                                                  Invalidate()
                                              End Sub
            AddHandler _hscroll.ValueChanged, Sub(s, e)
                                                  _firstCol = _hscroll.Value
                                                  Invalidate()
                                              End Sub
            AddHandler _document.Changed, Sub(s, e) If _updating = 0 Then Invalidate()
            AddHandler _editor.KeyDown, AddressOf Editor_KeyDown
            AddHandler _editor.Leave, Sub(s, e) CommitEdit()
            LayoutScrollBars()
        End Sub

        Public ReadOnly Property Document As DevExpress.Spreadsheet.Workbook
            Get
                Return _document
            End Get
        End Property

        Friend ReadOnly Property ActiveWorksheet As DevExpress.Spreadsheet.Worksheet
            Get
                Return _document.Worksheets.ActiveWorksheet
            End Get
        End Property

        Public ReadOnly Property Options As New SpreadsheetControlOptions()
        Public Property [ReadOnly] As Boolean

        Public Sub BeginUpdate()
            _updating += 1
        End Sub

        Public Sub EndUpdate()
            If _updating > 0 Then _updating -= 1
            If _updating = 0 Then Invalidate()
        End Sub

        Private ReadOnly Property Zoom As Double
            Get
                Dim sheet = ActiveWorksheet
                Return If(sheet Is Nothing, 1.0, sheet.ActiveView.Zoom / 100.0)
            End Get
        End Property

        Private ReadOnly Property CellWidth As Integer
            Get
                Return Math.Max(4, CInt((If(ActiveWorksheet?.DefaultColumnWidthInPixels, 64)) * Zoom))
            End Get
        End Property

        Private ReadOnly Property CellHeight As Integer
            Get
                Return Math.Max(4, CInt((If(ActiveWorksheet?.DefaultRowHeight, 20.0)) * Zoom))
            End Get
        End Property

        Private ReadOnly Property GridArea As Rectangle
            Get
                Return New Rectangle(HeaderWidth, HeaderHeight, Math.Max(0, ClientSize.Width - HeaderWidth - _vscroll.Width), Math.Max(0, ClientSize.Height - HeaderHeight - TabsHeight))
            End Get
        End Property

        ''' <summary>Vertical scroll bar on the right of the grid; horizontal one in the right half of the sheet-tab row.</summary>
        Private Sub LayoutScrollBars()
            _vscroll.SetBounds(ClientSize.Width - _vscroll.Width, 0, _vscroll.Width, Math.Max(0, ClientSize.Height - TabsHeight))
            Dim h = _hscroll.Height
            _hscroll.SetBounds(ClientSize.Width \ 2, ClientSize.Height - TabsHeight + (TabsHeight - h) \ 2, Math.Max(0, ClientSize.Width \ 2 - _vscroll.Width), h)
        End Sub

        Protected Overrides Sub OnResize(e As EventArgs)
            MyBase.OnResize(e)
            LayoutScrollBars()
        End Sub

        Private Function TabRects() As List(Of KeyValuePair(Of DevExpress.Spreadsheet.Worksheet, Rectangle))
            Dim list As New List(Of KeyValuePair(Of DevExpress.Spreadsheet.Worksheet, Rectangle))
            Dim x = 4
            Dim y = ClientSize.Height - TabsHeight
            Using g = CreateGraphics()
                For Each sheet In _document.Worksheets
                    Dim w = TextRenderer.MeasureText(g, sheet.Name, Font).Width + 16
                    list.Add(New KeyValuePair(Of DevExpress.Spreadsheet.Worksheet, Rectangle)(sheet, New Rectangle(x, y, w, TabsHeight - 2)))
                    x += w + 2
                Next
            End Using
            Return list
        End Function

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim g = e.Graphics
            Dim sheet = ActiveWorksheet
            If sheet Is Nothing Then Return
            Dim area = GridArea
            Dim cw = CellWidth
            Dim ch = CellHeight
            Dim cols = area.Width \ cw + 1
            Dim rows = area.Height \ ch + 1
            Using headerBrush As New SolidBrush(SystemColors.Control), gridPen As New Pen(Color.LightGray), headerPen As New Pen(SystemColors.ControlDark)
                g.FillRectangle(headerBrush, 0, 0, ClientSize.Width, HeaderHeight)
                g.FillRectangle(headerBrush, 0, 0, HeaderWidth, area.Bottom)
                For c = 0 To cols - 1
                    Dim x = area.Left + c * cw
                    Dim col = _firstCol + c
                    TextRenderer.DrawText(g, DevExpress.Spreadsheet.A1.ColumnName(col), Font, New Rectangle(x, 0, cw, HeaderHeight), ForeColor, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
                    g.DrawLine(headerPen, x, 0, x, HeaderHeight)
                Next
                For r = 0 To rows - 1
                    Dim y = area.Top + r * ch
                    TextRenderer.DrawText(g, (_firstRow + r + 1).ToString(), Font, New Rectangle(0, y, HeaderWidth, ch), ForeColor, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
                    g.DrawLine(headerPen, 0, y, HeaderWidth, y)
                Next
                g.SetClip(area)
                For r = 0 To rows - 1
                    For c = 0 To cols - 1
                        Dim rect As New Rectangle(area.Left + c * cw, area.Top + r * ch, cw, ch)
                        Dim cell = sheet.Cells(_firstRow + r, _firstCol + c)
                        Dim fill = cell.FillColor
                        If Not fill.IsEmpty Then
                            Using b As New SolidBrush(fill)
                                g.FillRectangle(b, rect)
                            End Using
                        End If
                        g.DrawRectangle(gridPen, rect)
                        Dim text = cell.DisplayText
                        If text.Length > 0 Then TextRenderer.DrawText(g, text, Font, rect, Color.Black, TextFormatFlags.Left Or TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis)
                    Next
                Next
                Dim selRect = CellRect(_selRow, _selCol)
                If selRect.Width > 0 Then
                    Using selPen As New Pen(Color.FromArgb(33, 115, 70), 2)
                        g.DrawRectangle(selPen, selRect)
                    End Using
                End If
                g.ResetClip()
                For Each kv In TabRects()
                    Dim active = kv.Key Is sheet
                    Using b As New SolidBrush(If(active, Color.White, SystemColors.Control))
                        g.FillRectangle(b, kv.Value)
                    End Using
                    g.DrawRectangle(headerPen, kv.Value)
                    TextRenderer.DrawText(g, kv.Key.Name, If(active, New Font(Font, FontStyle.Bold), Font), kv.Value, ForeColor, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
                Next
            End Using
        End Sub

        Private Function CellRect(row As Integer, col As Integer) As Rectangle
            Dim area = GridArea
            If row < _firstRow OrElse col < _firstCol Then Return Rectangle.Empty
            Return New Rectangle(area.Left + (col - _firstCol) * CellWidth, area.Top + (row - _firstRow) * CellHeight, CellWidth, CellHeight)
        End Function

        Private Function HitCell(p As Point, ByRef row As Integer, ByRef col As Integer) As Boolean
            Dim area = GridArea
            If Not area.Contains(p) Then Return False
            row = _firstRow + (p.Y - area.Top) \ CellHeight
            col = _firstCol + (p.X - area.Left) \ CellWidth
            Return True
        End Function

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            Focus()
            For Each kv In TabRects()
                If kv.Value.Contains(e.Location) Then
                    _document.Worksheets.ActiveWorksheet = kv.Key
                    Invalidate()
                    Return
                End If
            Next
            Dim r, c As Integer
            If HitCell(e.Location, r, c) Then
                CommitEdit()
                _selRow = r
                _selCol = c
                Invalidate()
                If e.Button = MouseButtons.Right Then ShowMenu(e.Location)
            End If
        End Sub

        Protected Overrides Sub OnMouseDoubleClick(e As MouseEventArgs)
            MyBase.OnMouseDoubleClick(e)
            Dim r, c As Integer
            If [ReadOnly] OrElse Not HitCell(e.Location, r, c) Then Return
            _editor.Bounds = CellRect(r, c)
            _editor.Text = ActiveWorksheet.Cells(r, c).DisplayText
            _editor.Visible = True
            _editor.Focus()
        End Sub

        Private Sub Editor_KeyDown(sender As Object, e As KeyEventArgs)
            If e.KeyCode = Keys.Enter Then
                CommitEdit()
                e.SuppressKeyPress = True
            ElseIf e.KeyCode = Keys.Escape Then
                _editor.Visible = False
                e.SuppressKeyPress = True
            End If
        End Sub

        Private Sub CommitEdit()
            If Not _editor.Visible Then Return
            _editor.Visible = False
            Dim text = _editor.Text
            Dim number As Double
            Dim cell = ActiveWorksheet.Cells(_selRow, _selCol)
            ' Typed text becomes either a Double parsed with the current culture or a plain
            ' string. Formulas starting with "=", dates and TRUE/FALSE are not recognised here,
            ' unlike the DevExpress cell editor.
            If text.Length = 0 Then
                cell.Value = Nothing
            ElseIf Double.TryParse(text, number) Then
                cell.Value = number
            Else
                cell.Value = text
            End If
        End Sub

        Protected Overrides Sub OnMouseWheel(e As MouseEventArgs)
            MyBase.OnMouseWheel(e)
            _vscroll.Value = Math.Max(0, Math.Min(_vscroll.Maximum, _vscroll.Value - Math.Sign(e.Delta) * 3))
        End Sub

        Private Sub ShowMenu(location As Point)
            Dim mode = Options.Behavior.ShowPopupMenu
            If mode = DocumentCapability.Hidden Then Return
            Dim cms As New ContextMenuStrip()
            Dim enabled = mode <> DocumentCapability.Disabled
            Dim copy = cms.Items.Add("Copy")
            copy.Enabled = enabled
            AddHandler copy.Click, Sub(s, e) Clipboard.SetText(ActiveWorksheet.Cells(_selRow, _selCol).DisplayText)
            Dim clear = cms.Items.Add("Clear Contents")
            clear.Enabled = enabled AndAlso Not [ReadOnly]
            AddHandler clear.Click, Sub(s, e) ActiveWorksheet.Cells(_selRow, _selCol).Value = Nothing
            AddHandler cms.Closed, Sub(s, e) BeginInvoke(New Action(AddressOf cms.Dispose))
            cms.Show(Me, location)
        End Sub
    End Class

End Namespace
