' Stand-in for C1FlexGridBase of ComponentOne FlexGrid for WinForms (C1.Win.C1FlexGrid): the grid
' engine under C1FlexGrid and C1FlexGridClassic. A Control that holds its rows, columns and cells,
' paints them itself (fixed rows and columns, merged cells, check boxes, pictures, outline buttons,
' owner drawing), scrolls, selects, resizes and drags columns, and edits cells with a text box, a
' combo box or a control of the form, raising the events the program handles.
Imports System.Drawing
Imports System.Windows.Forms

Namespace C1.Win.C1FlexGrid

    ''' <summary>
    ''' Holds its rows and columns in two lists whose Row objects carry the cells, and runs
    ''' painting, scrolling, selection, outline, editing and Excel export over those lists, raising
    ''' events for the program's handlers along the way. While BeginUpdate or BeginInit calls are
    ''' pending, layout, the scroll bars and cell painting wait. Editing uses one editor control at
    ''' a time, and FinishEdit must end that edit before SetCursor moves the cursor. Unlike
    ''' C1FlexGrid, this stub scrolls by whole rows and columns and copies bound data into its cells
    ''' instead of binding to it.
    ''' </summary>
    Public Class C1FlexGridBase
        Inherits Control
        Implements System.ComponentModel.ISupportInitialize

#Region "Storage"
        Friend RowList As New List(Of Row)
        Friend ColList As New List(Of Column)
        Private _fixedRows As Integer = 1
        Private _fixedCols As Integer = 1
        Private _row As Integer = -1
        Private _col As Integer = -1
        Private _rowSel As Integer = -1
        Private _colSel As Integer = -1
        Private _topRow As Integer = 1
        Private _leftCol As Integer = 1
        Private _outlineDirty As Boolean = True
        Private _updating As Integer
        Private ReadOnly _vs As New VScrollBar
        Private ReadOnly _hs As New HScrollBar
        Private ReadOnly _styles As New CellStyleCollection
        Private ReadOnly _tree As GridTree
        Private _mouseRow As Integer = -1
        Private _mouseCol As Integer = -1

        Public Sub New()
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.Selectable, True)
            BackColor = SystemColors.Window
            _tree = New GridTree(Me)
            _vs.Visible = False
            _hs.Visible = False
            _vs.Cursor = Cursors.Default
            _hs.Cursor = Cursors.Default
            AddHandler _vs.Scroll, AddressOf ScrollBarScrolled
            AddHandler _hs.Scroll, AddressOf ScrollBarScrolled
            Controls.Add(_vs)
            Controls.Add(_hs)
            ' A new grid here has two rows and two columns, while a new C1FlexGrid has 50 rows and
            ' 10 columns, so code that relies on the default size finds fewer cells in this stub.
            SetRowCount(2)
            SetColCount(2)
        End Sub

        Friend ReadOnly Property RowCount As Integer
            Get
                Return RowList.Count
            End Get
        End Property

        Friend ReadOnly Property ColCount As Integer
            Get
                Return ColList.Count
            End Get
        End Property

        Friend Sub SetRowCount(n As Integer)
            If n < 0 Then n = 0
            While RowList.Count < n
                RowList.Add(New Row With {.Grid = Me, ._index = RowList.Count})
            End While
            While RowList.Count > n
                RowList(RowList.Count - 1)._index = -1
                RowList.RemoveAt(RowList.Count - 1)
            End While
            If _fixedRows > n Then _fixedRows = n
            ClampCursor()
            StructureChanged()
        End Sub

        Friend Sub SetColCount(n As Integer)
            If n < 0 Then n = 0
            While ColList.Count < n
                ColList.Add(New Column With {.Grid = Me, ._index = ColList.Count})
            End While
            While ColList.Count > n
                RemoveColAt(ColList.Count - 1)
            End While
            If _fixedCols > n Then _fixedCols = n
            ClampCursor()
            StructureChanged()
        End Sub

        Friend Property FixedRowCount As Integer
            Get
                Return _fixedRows
            End Get
            Set(value As Integer)
                _fixedRows = Math.Max(0, Math.Min(value, RowList.Count))
                If _topRow < _fixedRows Then _topRow = _fixedRows
                ClampCursor()
                LayoutChanged()
            End Set
        End Property

        Friend Property FixedColCount As Integer
            Get
                Return _fixedCols
            End Get
            Set(value As Integer)
                _fixedCols = Math.Max(0, Math.Min(value, ColList.Count))
                If _leftCol < _fixedCols Then _leftCol = _fixedCols
                ClampCursor()
                LayoutChanged()
            End Set
        End Property

        Private Sub Renumber()
            For i As Integer = 0 To RowList.Count - 1
                RowList(i)._index = i
            Next
            For i As Integer = 0 To ColList.Count - 1
                ColList(i)._index = i
            Next
        End Sub

        Friend Function InsertRowAt(index As Integer) As Row
            If index < 0 OrElse index > RowList.Count Then index = RowList.Count
            Dim r As New Row With {.Grid = Me}
            RowList.Insert(index, r)
            Renumber()
            StructureChanged()
            Return r
        End Function

        Friend Sub RemoveRowAt(index As Integer)
            If index < 0 OrElse index >= RowList.Count Then Throw New ArgumentOutOfRangeException(NameOf(index))
            If IsEditing AndAlso _editRow = index Then FinishEdit(True)
            RowList(index)._index = -1
            RowList.RemoveAt(index)
            If _fixedRows > RowList.Count Then _fixedRows = RowList.Count
            Renumber()
            ClampCursor()
            StructureChanged()
        End Sub

        Friend Sub RemoveColAt(index As Integer)
            If index < 0 OrElse index >= ColList.Count Then Throw New ArgumentOutOfRangeException(NameOf(index))
            Dim c As Column = ColList(index)
            For Each r As Row In RowList
                r.Cells.Remove(c)
            Next
            c._index = -1
            ColList.RemoveAt(index)
            If _fixedCols > ColList.Count Then _fixedCols = ColList.Count
            Renumber()
            ClampCursor()
            StructureChanged()
        End Sub

        Friend Sub MoveRow(fromIndex As Integer, toIndex As Integer)
            If fromIndex = toIndex Then Return
            Dim r As Row = RowList(fromIndex)
            RowList.RemoveAt(fromIndex)
            RowList.Insert(Math.Max(0, Math.Min(toIndex, RowList.Count)), r)
            Renumber()
            StructureChanged()
        End Sub

        Friend Sub MoveCol(fromIndex As Integer, toIndex As Integer)
            If fromIndex = toIndex Then Return
            Dim c As Column = ColList(fromIndex)
            ColList.RemoveAt(fromIndex)
            ColList.Insert(Math.Max(0, Math.Min(toIndex, ColList.Count)), c)
            Renumber()
            LayoutChanged()
        End Sub

        Private Sub ClampCursor()
            If _row >= RowList.Count Then _row = RowList.Count - 1
            If _col >= ColList.Count Then _col = ColList.Count - 1
            If _rowSel >= RowList.Count Then _rowSel = RowList.Count - 1
            If _colSel >= ColList.Count Then _colSel = ColList.Count - 1
        End Sub

        Friend Sub StructureChanged()
            _outlineDirty = True
            LayoutChanged()
        End Sub

        Friend Sub LayoutChanged()
            If _updating > 0 Then Return
            UpdateScrollBars()
            Invalidate()
        End Sub

        Friend Function CellAt(row As Integer, col As Integer, create As Boolean) As CellData
            If row < 0 OrElse row >= RowList.Count OrElse col < 0 OrElse col >= ColList.Count Then
                If create Then Throw New ArgumentOutOfRangeException("row/col", "Cell (" & row & ", " & col & ") is outside the grid.")
                Return Nothing
            End If
            Return RowList(row).GetCell(ColList(col), create)
        End Function

        Friend Function GetCellValue(row As Integer, col As Integer) As Object
            Dim cd As CellData = CellAt(row, col, False)
            Return If(cd Is Nothing, Nothing, cd.Value)
        End Function

        Friend Sub SetCellValue(row As Integer, col As Integer, value As Object)
            CellAt(row, col, True).Value = value
            Invalidate()
        End Sub

        Friend Function GetCellText(row As Integer, col As Integer) As String
            Dim v As Object = GetCellValue(row, col)
            If v Is Nothing OrElse TypeOf v Is DBNull Then Return ""
            Return Convert.ToString(v)
        End Function

        Friend Function RowShown(row As Integer) As Boolean
            If row < 0 OrElse row >= RowList.Count Then Return False
            If _outlineDirty Then UpdateOutline()
            Dim r As Row = RowList(row)
            Return r.Visible AndAlso Not r.OutlineHidden
        End Function

        Friend Function ColShown(col As Integer) As Boolean
            Return col >= 0 AndAlso col < ColList.Count AndAlso ColList(col)._visible
        End Function

        Friend Function RowHeightOf(row As Integer) As Integer
            Dim h As Integer = RowList(row).Height
            If h < 0 Then h = DefaultRowHeight
            If MinRowHeight > 0 AndAlso h < MinRowHeight Then h = MinRowHeight
            If MaxRowHeight > 0 AndAlso h > MaxRowHeight Then h = MaxRowHeight
            Return h
        End Function

        Friend MinRowHeight As Integer
        Friend MaxRowHeight As Integer
        ''' <summary>Grid lines of the scrollable and of the fixed cells: 0 none, 4 horizontal only, other values all.</summary>
        Friend GridLinesMode As Integer = 1
        Friend GridLinesFixedMode As Integer = 1
        ''' <summary>Draws text with a light inset (disabled) look.</summary>
        Friend TextInset As Boolean

        Friend Function ColWidthOf(col As Integer) As Integer
            Dim w As Integer = ColList(col)._width
            If w < 0 Then w = DefaultColWidth
            Return w
        End Function

        Private _defaultRowHeight As Integer = -1
        Friend Property DefaultRowHeight As Integer
            Get
                If _defaultRowHeight > 0 Then Return _defaultRowHeight
                Return Font.Height + 4
            End Get
            Set(value As Integer)
                _defaultRowHeight = value
                LayoutChanged()
            End Set
        End Property

        Private _defaultColWidth As Integer = 64
        Friend Property DefaultColWidth As Integer
            Get
                Return _defaultColWidth
            End Get
            Set(value As Integer)
                _defaultColWidth = value
                LayoutChanged()
            End Set
        End Property
#End Region

#Region "Outline"
        Friend Property TreeColumn As Integer = 0

        Private Sub UpdateOutline()
            _outlineDirty = False
            Dim level As Integer = -1
            For Each r As Row In RowList
                If level >= 0 AndAlso r.IsNode AndAlso r.Level <= level Then level = -1
                r.OutlineHidden = (level >= 0)
                If level < 0 AndAlso r.IsNode AndAlso r.Collapsed Then level = r.Level
            Next
        End Sub

        Friend Sub SetNode(row As Integer, isNode As Boolean)
            RowList(row).IsNode = isNode
            StructureChanged()
        End Sub

        Friend Sub SetLevel(row As Integer, level As Integer)
            RowList(row).Level = level
            StructureChanged()
        End Sub

        ''' <summary>Collapses or expands the node at row, raising BeforeCollapse (which may cancel) and AfterCollapse.</summary>
        Friend Sub SetCollapsed(row As Integer, collapsed As Boolean, Optional raiseEvents As Boolean = False)
            Dim r As Row = RowList(row)
            If r.Collapsed = collapsed Then Return
            If raiseEvents Then
                Dim e As New RowColEventArgs(row, -1)
                OnBeforeCollapse(e)
                If e.Cancel Then Return
            End If
            r.Collapsed = collapsed
            StructureChanged()
            If raiseEvents Then OnAfterCollapse(New RowColEventArgs(row, -1))
        End Sub

        Friend Function NodeRows() As Node()
            Dim l As New List(Of Node)
            For Each r As Row In RowList
                If r.IsNode Then l.Add(New Node(r))
            Next
            Return l.ToArray()
        End Function

        Private ReadOnly Property OutlineShown As Boolean
            Get
                Return OutlineBarVisible AndAlso TreeColumn >= 0 AndAlso TreeColumn < ColList.Count
            End Get
        End Property

        Friend Overridable ReadOnly Property OutlineBarVisible As Boolean
            Get
                Return False
            End Get
        End Property

        Private Const OutlineIndent As Integer = 12
#End Region

#Region "Layout and geometry"
        ''' <summary>The part of the control where cells are drawn (without scroll bars).</summary>
        Friend ReadOnly Property CellArea As Rectangle
            Get
                Dim rc As Rectangle = ClientRectangle
                If _vs.Visible Then rc.Width -= _vs.Width
                If _hs.Visible Then rc.Height -= _hs.Height
                Return rc
            End Get
        End Property

        Private Function FixedHeight() As Integer
            Dim h As Integer = 0
            For i As Integer = 0 To _fixedRows - 1
                If RowShown(i) Then h += RowHeightOf(i)
            Next
            Return h
        End Function

        Private Function FixedWidth() As Integer
            Dim w As Integer = 0
            For i As Integer = 0 To _fixedCols - 1
                If ColShown(i) Then w += ColWidthOf(i)
            Next
            Return w
        End Function

        ''' <summary>Top of the row in client coordinates (rows above TopRow get negative values).</summary>
        Friend Function RowTop(row As Integer) As Integer
            If row < _fixedRows Then
                Dim y As Integer = 0
                For i As Integer = 0 To row - 1
                    If RowShown(i) Then y += RowHeightOf(i)
                Next
                Return y
            End If
            Dim top As Integer = FixedHeight()
            Dim t As Integer = Math.Max(_topRow, _fixedRows)
            If row >= t Then
                For i As Integer = t To row - 1
                    If RowShown(i) Then top += RowHeightOf(i)
                Next
            Else
                For i As Integer = row To t - 1
                    If RowShown(i) Then top -= RowHeightOf(i)
                Next
            End If
            Return top
        End Function

        Friend Function ColLeft(col As Integer) As Integer
            If col < _fixedCols Then
                Dim x As Integer = 0
                For i As Integer = 0 To col - 1
                    If ColShown(i) Then x += ColWidthOf(i)
                Next
                Return x
            End If
            Dim left As Integer = FixedWidth()
            Dim l As Integer = Math.Max(_leftCol, _fixedCols)
            If col >= l Then
                For i As Integer = l To col - 1
                    If ColShown(i) Then left += ColWidthOf(i)
                Next
            Else
                For i As Integer = col To l - 1
                    If ColShown(i) Then left -= ColWidthOf(i)
                Next
            End If
            Return left
        End Function

        ''' <summary>Width of a column on screen; with ExtendLastCol the last shown column fills the rest.</summary>
        Friend Function ShownColWidth(col As Integer) As Integer
            If Not ColShown(col) Then Return 0
            Dim w As Integer = ColWidthOf(col)
            If ExtendLastCol AndAlso col = LastShownCol() Then
                Dim rest As Integer = CellArea.Right - (ColLeft(col) + w)
                If rest > 0 Then w += rest
            End If
            Return w
        End Function

        Private Function LastShownCol() As Integer
            For i As Integer = ColList.Count - 1 To 0 Step -1
                If ColShown(i) Then Return i
            Next
            Return -1
        End Function

        Friend Function CellRect(row As Integer, col As Integer) As Rectangle
            If row < 0 OrElse row >= RowList.Count OrElse col < 0 OrElse col >= ColList.Count Then Return Rectangle.Empty
            Dim h As Integer = If(RowShown(row), RowHeightOf(row), 0)
            Return New Rectangle(ColLeft(col), RowTop(row), ShownColWidth(col), h)
        End Function

        ''' <summary>Row under a client y, or -1.</summary>
        Friend Function RowAtY(y As Integer) As Integer
            Dim area As Rectangle = CellArea
            If y < 0 OrElse y >= area.Bottom Then Return -1
            Dim top As Integer = 0
            For i As Integer = 0 To _fixedRows - 1
                If RowShown(i) Then
                    top += RowHeightOf(i)
                    If y < top Then Return i
                End If
            Next
            For i As Integer = Math.Max(_topRow, _fixedRows) To RowList.Count - 1
                If RowShown(i) Then
                    top += RowHeightOf(i)
                    If y < top Then Return i
                    If top > area.Bottom Then Exit For
                End If
            Next
            Return -1
        End Function

        Friend Function ColAtX(x As Integer) As Integer
            Dim area As Rectangle = CellArea
            If x < 0 OrElse x >= area.Right Then Return -1
            Dim left As Integer = 0
            For i As Integer = 0 To _fixedCols - 1
                If ColShown(i) Then
                    left += ShownColWidth(i)
                    If x < left Then Return i
                End If
            Next
            For i As Integer = Math.Max(_leftCol, _fixedCols) To ColList.Count - 1
                If ColShown(i) Then
                    left += ShownColWidth(i)
                    If x < left Then Return i
                    If left > area.Right Then Exit For
                End If
            Next
            Return -1
        End Function

        ''' <summary>Last row that is at least partly on screen.</summary>
        Friend Function LastVisibleRow() As Integer
            Dim area As Rectangle = CellArea
            Dim top As Integer = FixedHeight()
            Dim last As Integer = -1
            For i As Integer = Math.Max(_topRow, _fixedRows) To RowList.Count - 1
                If RowShown(i) Then
                    If top >= area.Bottom Then Exit For
                    last = i
                    top += RowHeightOf(i)
                End If
            Next
            Return last
        End Function

        Private Function LastVisibleCol() As Integer
            Dim area As Rectangle = CellArea
            Dim left As Integer = FixedWidth()
            Dim last As Integer = -1
            For i As Integer = Math.Max(_leftCol, _fixedCols) To ColList.Count - 1
                If ColShown(i) Then
                    If left >= area.Right Then Exit For
                    last = i
                    left += ShownColWidth(i)
                End If
            Next
            Return last
        End Function

        Friend Property TopRowIndex As Integer
            Get
                Return Math.Max(_topRow, _fixedRows)
            End Get
            Set(value As Integer)
                Dim v As Integer = Math.Max(_fixedRows, Math.Min(value, Math.Max(_fixedRows, MaxTopRow())))
                If v = _topRow Then Return
                Dim oldRange As CellRange = VisibleRange()
                _topRow = v
                UpdateScrollBars()
                Invalidate()
                PositionEditor()
                OnScroll(ScrollBars.Vertical)
                OnAfterScroll(New RangeEventArgs(oldRange, VisibleRange()))
            End Set
        End Property

        Friend Property LeftColIndex As Integer
            Get
                Return Math.Max(_leftCol, _fixedCols)
            End Get
            Set(value As Integer)
                Dim v As Integer = Math.Max(_fixedCols, Math.Min(value, Math.Max(_fixedCols, MaxLeftCol())))
                If v = _leftCol Then Return
                Dim oldRange As CellRange = VisibleRange()
                _leftCol = v
                UpdateScrollBars()
                Invalidate()
                PositionEditor()
                OnScroll(ScrollBars.Horizontal)
                OnAfterScroll(New RangeEventArgs(oldRange, VisibleRange()))
            End Set
        End Property

        ''' <summary>
        ''' How far the grid is scrolled, in pixels, as negative offsets of the scrollable cells
        ''' (0, 0 when not scrolled). Setting scrolls to the row and column nearest to the offsets.
        ''' </summary>
        Public Property ScrollPosition As Point
            Get
                Dim x As Integer = 0, y As Integer = 0
                For i As Integer = _fixedCols To LeftColIndex - 1
                    If ColShown(i) Then x += ColWidthOf(i)
                Next
                For i As Integer = _fixedRows To TopRowIndex - 1
                    If RowShown(i) Then y += RowHeightOf(i)
                Next
                Return New Point(-x, -y)
            End Get
            Set(value As Point)
                ' Setting snaps to the start of the column (and below, the row) that holds the
                ' offset; for example, with 64-pixel columns an X of -100 scrolls to -64.
                ' C1FlexGrid instead scrolls to the exact pixel offset.
                Dim col As Integer = _fixedCols, acc As Integer = 0
                While col < ColList.Count - 1 AndAlso acc + If(ColShown(col), ColWidthOf(col), 0) <= -value.X
                    acc += If(ColShown(col), ColWidthOf(col), 0)
                    col += 1
                End While
                Dim row As Integer = _fixedRows
                acc = 0
                While row < RowList.Count - 1 AndAlso acc + If(RowShown(row), RowHeightOf(row), 0) <= -value.Y
                    acc += If(RowShown(row), RowHeightOf(row), 0)
                    row += 1
                End While
                LeftColIndex = col
                TopRowIndex = row
            End Set
        End Property

        Private Function VisibleRange() As CellRange
            Return New CellRange(Me, TopRowIndex, LeftColIndex, Math.Max(TopRowIndex, LastVisibleRow()), Math.Max(LeftColIndex, LastVisibleCol()))
        End Function

        ''' <summary>Largest TopRow that still fills the view, so the last row ends at the bottom.</summary>
        Private Function MaxTopRow() As Integer
            Dim avail As Integer = CellArea.Height - FixedHeight()
            Dim t As Integer = RowList.Count - 1
            Dim used As Integer = 0
            For i As Integer = RowList.Count - 1 To _fixedRows Step -1
                If RowShown(i) Then
                    used += RowHeightOf(i)
                    If used > avail Then Exit For
                End If
                t = i
            Next
            Return Math.Max(_fixedRows, t)
        End Function

        Private Function MaxLeftCol() As Integer
            Dim avail As Integer = CellArea.Width - FixedWidth()
            Dim t As Integer = ColList.Count - 1
            Dim used As Integer = 0
            For i As Integer = ColList.Count - 1 To _fixedCols Step -1
                If ColShown(i) Then
                    used += ColWidthOf(i)
                    If used > avail Then Exit For
                End If
                t = i
            Next
            Return Math.Max(_fixedCols, t)
        End Function

        Private _inScrollUpdate As Boolean
        Friend Sub UpdateScrollBars()
            If _inScrollUpdate OrElse _updating > 0 Then Return
            _inScrollUpdate = True
            Try
                Dim allowV As Boolean = (ScrollBars And ScrollBars.Vertical) <> 0
                Dim allowH As Boolean = (ScrollBars And ScrollBars.Horizontal) <> 0
                Dim totalH As Integer = 0
                For i As Integer = 0 To RowList.Count - 1
                    If RowShown(i) Then totalH += RowHeightOf(i)
                Next
                Dim totalW As Integer = 0
                For i As Integer = 0 To ColList.Count - 1
                    If ColShown(i) Then totalW += ColWidthOf(i)
                Next
                Dim cw As Integer = ClientSize.Width, ch As Integer = ClientSize.Height
                Dim always As Boolean = (ScrollOptions And ScrollFlags.AlwaysVisible) <> 0
                Dim needV As Boolean = allowV AndAlso (always OrElse totalH > ch)
                Dim needH As Boolean = allowH AndAlso (always OrElse totalW > cw - If(needV, _vs.Width, 0))
                If Not needV AndAlso needH Then needV = allowV AndAlso totalH > ch - _hs.Height
                _vs.Visible = needV
                _hs.Visible = needH
                If needV Then
                    _vs.SetBounds(cw - _vs.Width, 0, _vs.Width, ch - If(needH, _hs.Height, 0))
                    _vs.Minimum = _fixedRows
                    Dim maxTop As Integer = MaxTopRow()
                    Dim page As Integer = Math.Max(1, LastVisibleRow() - TopRowIndex)
                    _vs.LargeChange = page
                    _vs.SmallChange = 1
                    _vs.Maximum = Math.Max(_fixedRows, maxTop + page - 1)
                    _vs.Value = Math.Max(_vs.Minimum, Math.Min(TopRowIndex, maxTop))
                Else
                    If _topRow <> _fixedRows AndAlso RowList.Count > 0 Then _topRow = _fixedRows
                End If
                If needH Then
                    _hs.SetBounds(0, ch - _hs.Height, cw - If(needV, _vs.Width, 0), _hs.Height)
                    _hs.Minimum = _fixedCols
                    Dim maxLeft As Integer = MaxLeftCol()
                    Dim page As Integer = Math.Max(1, LastVisibleCol() - LeftColIndex)
                    _hs.LargeChange = page
                    _hs.SmallChange = 1
                    _hs.Maximum = Math.Max(_fixedCols, maxLeft + page - 1)
                    _hs.Value = Math.Max(_hs.Minimum, Math.Min(LeftColIndex, maxLeft))
                Else
                    If _leftCol <> _fixedCols AndAlso ColList.Count > 0 Then _leftCol = _fixedCols
                End If
            Finally
                _inScrollUpdate = False
            End Try
        End Sub

        Private Sub ScrollBarScrolled(sender As Object, e As ScrollEventArgs)
            If e.Type = ScrollEventType.EndScroll Then Return
            ' DelayedScroll: the grid follows the thumb only when it is released.
            If e.Type = ScrollEventType.ThumbTrack AndAlso (ScrollOptions And ScrollFlags.DelayedScroll) <> 0 Then Return
            If sender Is _vs Then
                TopRowIndex = e.NewValue
            Else
                LeftColIndex = e.NewValue
            End If
        End Sub

        ''' <summary>Scrolls so that the cell is on screen.</summary>
        Friend Sub ScrollIntoView(row As Integer, col As Integer)
            If row >= _fixedRows AndAlso row < RowList.Count Then
                If row < TopRowIndex Then
                    TopRowIndex = row
                Else
                    Dim area As Rectangle = CellArea
                    Dim guard As Integer = 0
                    While RowTop(row) + RowHeightOf(row) > area.Bottom AndAlso TopRowIndex < row AndAlso guard < RowList.Count
                        Dim before As Integer = TopRowIndex
                        TopRowIndex = NextShownRow(TopRowIndex)
                        If TopRowIndex = before Then Exit While
                        guard += 1
                    End While
                End If
            End If
            If col >= _fixedCols AndAlso col < ColList.Count Then
                If col < LeftColIndex Then
                    LeftColIndex = col
                Else
                    Dim area As Rectangle = CellArea
                    Dim guard As Integer = 0
                    While ColLeft(col) + ColWidthOf(col) > area.Right AndAlso LeftColIndex < col AndAlso guard < ColList.Count
                        Dim before As Integer = LeftColIndex
                        LeftColIndex = LeftColIndex + 1
                        If LeftColIndex = before Then Exit While
                        guard += 1
                    End While
                End If
            End If
        End Sub

        Private Function NextShownRow(row As Integer) As Integer
            For i As Integer = row + 1 To RowList.Count - 1
                If RowShown(i) Then Return i
            Next
            Return row
        End Function

        Private Function PrevShownRow(row As Integer) As Integer
            For i As Integer = row - 1 To _fixedRows Step -1
                If RowShown(i) Then Return i
            Next
            Return row
        End Function

        Private Function NextShownCol(col As Integer) As Integer
            For i As Integer = col + 1 To ColList.Count - 1
                If ColShown(i) Then Return i
            Next
            Return col
        End Function

        Private Function PrevShownCol(col As Integer) As Integer
            For i As Integer = col - 1 To _fixedCols Step -1
                If ColShown(i) Then Return i
            Next
            Return col
        End Function

        Protected Overrides Sub OnResize(e As EventArgs)
            MyBase.OnResize(e)
            UpdateScrollBars()
            PositionEditor()
        End Sub

        Protected Overrides Sub OnFontChanged(e As EventArgs)
            MyBase.OnFontChanged(e)
            LayoutChanged()
        End Sub
#End Region

#Region "Common properties"
        Public Property ExtendLastCol As Boolean
        Public Property AllowEditing As Boolean = True
        Public Property AllowMerging As AllowMergingEnum = AllowMergingEnum.None
        Public Property AllowResizing As AllowResizingEnum = AllowResizingEnum.Columns
        Public Property AllowDragging As AllowDraggingEnum = AllowDraggingEnum.None
        ''' <summary>
        ''' Nothing here reads AllowSorting: a click on a heading only selects or drags the column,
        ''' while C1FlexGrid sorts by that column when AllowSorting permits it.
        ''' </summary>
        Public Property AllowSorting As AllowSortingEnum = AllowSortingEnum.None
        Public Property AllowDelete As Boolean
        Public Property AutoResize As Boolean
        Public Property AutoGenerateColumns As Boolean = True
        Public Property DragMode As DragModeEnum = DragModeEnum.Manual
        Public Property DrawMode As DrawModeEnum = DrawModeEnum.Normal
        Public Property EditOptions As EditFlags = EditFlags.Default
        Public Property FocusRect As FocusRectEnum = FocusRectEnum.Light
        Public Property ScrollOptions As ScrollFlags = ScrollFlags.None
        Public Property ShowButtons As ShowButtonsEnum = ShowButtonsEnum.WhenEditing
        ''' <summary>
        ''' ShowSortPosition, ShowThemedHeaders and VisualStyle are only stored, and no painting
        ''' here reads them, whereas C1FlexGrid draws sort glyphs, themed headers and style colours
        ''' from them.
        ''' </summary>
        Public Property ShowSortPosition As ShowSortPositionEnum = ShowSortPositionEnum.None
        Public Property ShowThemedHeaders As ShowThemedHeadersEnum = ShowThemedHeadersEnum.None
        Public Property ShowCellLabels As Boolean
        Public Property VisualStyle As VisualStyle = VisualStyle.Custom
        Public Property IgnoreDiacritics As Boolean
        Friend Property CellButtonImage As Image
        Public Property NodeOpenPicture As Image
        Public Property NodeClosedPicture As Image
        Public Property TreeColor As Color = Color.DarkGray
        Public Property GridColor As Color = SystemColors.Control
        Public Property GridColorFixed As Color = SystemColors.ControlDark
        Public Property BackColorFixed As Color = SystemColors.Control
        Friend Property ForeColorFixed As Color = SystemColors.ControlText
        Public Property BackColorSel As Color = SystemColors.Highlight
        Public Property ForeColorSel As Color = SystemColors.HighlightText
        Public Property BackColorBkg As Color = SystemColors.AppWorkspace
        Public Property WordWrap As Boolean
        ''' <summary>Whether a click on a fixed cell selects its whole row or column.</summary>
        Public Property AllowBigSelection As Boolean = True

        Private _showErrors As Boolean
        ''' <summary>When True, GetCellErrorInfo is raised for each painted cell; a cell with error text gets a red mark and the text as a tool tip.</summary>
        Public Property ShowErrors As Boolean
            Get
                Return _showErrors
            End Get
            Set(value As Boolean)
                _showErrors = value
                Invalidate()
            End Set
        End Property
        Private _errorTip As ToolTip

        Private Function CellErrorText(row As Integer, col As Integer) As String
            If Not _showErrors OrElse row < 0 OrElse col < 0 Then Return ""
            Dim e As New GetErrorInfoEventArgs(row, col)
            OnGetCellErrorInfo(e)
            Return If(e.ErrorText, "")
        End Function

        Private _highLight As HighLightEnum = HighLightEnum.Always
        Public Property HighLight As HighLightEnum
            Get
                Return _highLight
            End Get
            Set(value As HighLightEnum)
                _highLight = value
                Invalidate()
            End Set
        End Property

        Private _scrollBars As ScrollBars = ScrollBars.Both
        Public Property ScrollBars As ScrollBars
            Get
                Return _scrollBars
            End Get
            Set(value As ScrollBars)
                _scrollBars = value
                LayoutChanged()
            End Set
        End Property

        Private _borderStyle As Util.BaseControls.BorderStyleEnum = Util.BaseControls.BorderStyleEnum.Fixed3D
        Public Property BorderStyle As Util.BaseControls.BorderStyleEnum
            Get
                Return _borderStyle
            End Get
            Set(value As Util.BaseControls.BorderStyleEnum)
                _borderStyle = value
                Invalidate()
            End Set
        End Property

        Public ReadOnly Property Styles As CellStyleCollection
            Get
                Return _styles
            End Get
        End Property

        Public ReadOnly Property Tree As GridTree
            Get
                Return _tree
            End Get
        End Property

        ''' <summary>Row and column under the mouse pointer, -1 where there is no cell.</summary>
        Public ReadOnly Property MouseRow As Integer
            Get
                Return _mouseRow
            End Get
        End Property

        Public ReadOnly Property MouseCol As Integer
            Get
                Return _mouseCol
            End Get
        End Property

        ''' <summary>
        ''' Column layout as text: "count,fixed,0,0,0,width,Columns:" followed by one "i{Width:w;Caption:"c";}"
        ''' block per column that differs from the default, separated by tabs.
        ''' </summary>
        Public Property ColumnInfo As String
            Get
                Dim sb As New System.Text.StringBuilder
                sb.Append(ColList.Count).Append(","c).Append(_fixedCols).Append(",0,0,0,").Append(DefaultColWidth).Append(",Columns:")
                For i As Integer = 0 To ColList.Count - 1
                    Dim parts As New List(Of String)
                    If ColList(i)._width >= 0 Then parts.Add("Width:" & ColList(i)._width & ";")
                    If Not ColList(i)._visible Then parts.Add("Visible:False;")
                    If Not ColList(i)._allowEditing Then parts.Add("AllowEditing:False;")
                    If parts.Count > 0 Then sb.Append(i).Append("{"c).Append(String.Concat(parts)).Append("}"c).Append(vbTab)
                Next
                Return sb.ToString()
            End Get
            Set(value As String)
                If String.IsNullOrEmpty(value) Then Return
                Dim p As Integer = value.IndexOf("Columns:", StringComparison.Ordinal)
                Dim head() As String = If(p >= 0, value.Substring(0, p), value).Split(","c)
                Dim n As Integer
                If head.Length > 0 AndAlso Integer.TryParse(head(0), n) Then SetColCount(n)
                If head.Length > 1 AndAlso Integer.TryParse(head(1), n) Then FixedColCount = n
                If head.Length > 5 AndAlso Integer.TryParse(head(5), n) AndAlso n > 0 Then DefaultColWidth = n
                If p < 0 Then Return
                For Each block As String In value.Substring(p + 8).Split(ChrW(9))
                    Dim b As Integer = block.IndexOf("{"c)
                    Dim idx As Integer
                    If b <= 0 OrElse Not Integer.TryParse(block.Substring(0, b), idx) OrElse idx >= ColList.Count Then Continue For
                    Dim body As String = block.Substring(b + 1).TrimEnd("}"c)
                    For Each kv As String In body.Split(";"c)
                        Dim k As Integer = kv.IndexOf(":"c)
                        If k <= 0 Then Continue For
                        Dim key As String = kv.Substring(0, k).Trim(), val As String = kv.Substring(k + 1).Trim()
                        Select Case key
                            Case "Width"
                                If Integer.TryParse(val, n) Then ColList(idx)._width = n
                            Case "Visible"
                                ColList(idx)._visible = Not val.Equals("False", StringComparison.OrdinalIgnoreCase)
                            Case "AllowEditing"
                                ColList(idx)._allowEditing = Not val.Equals("False", StringComparison.OrdinalIgnoreCase)
                            Case "Caption"
                                If RowList.Count > 0 Then CellAt(0, idx, True).Value = val.Trim(""""c)
                        End Select
                    Next
                Next
                LayoutChanged()
            End Set
        End Property

        ''' <summary>
        ''' Style definitions as text: "Name{Key:Value;...}" blocks separated by tabs. BackColor,
        ''' ForeColor and TextAlign are applied to the named style; the text is kept as given.
        ''' </summary>
        Private _styleInfo As String = ""
        Public Property StyleInfo As String
            Get
                Return _styleInfo
            End Get
            Set(value As String)
                _styleInfo = If(value, "")
                ' Only BackColor, ForeColor and TextAlign are applied, so other keys such as Font
                ' or Margins change nothing here, while C1FlexGrid applies them to the named
                ' style. The getter also returns the text last set rather than a description of
                ' the styles as they now stand, which is what C1FlexGrid gives.
                For Each block As String In _styleInfo.Split(ChrW(9), ChrW(13), ChrW(10))
                    Dim b As Integer = block.IndexOf("{"c)
                    If b <= 0 Then Continue For
                    Dim st As CellStyle = _styles.Add(block.Substring(0, b).Trim())
                    For Each kv As String In block.Substring(b + 1).TrimEnd("}"c).Split(";"c)
                        Dim k As Integer = kv.IndexOf(":"c)
                        If k <= 0 Then Continue For
                        Dim key As String = kv.Substring(0, k).Trim(), val As String = kv.Substring(k + 1).Trim()
                        Try
                            Select Case key
                                Case "BackColor"
                                    st.BackColor = ParseColor(val)
                                Case "ForeColor"
                                    st.ForeColor = ParseColor(val)
                                Case "TextAlign"
                                    st.TextAlign = DirectCast([Enum].Parse(GetType(TextAlignEnum), val, True), TextAlignEnum)
                            End Select
                        Catch ex As ArgumentException
                        Catch ex As FormatException
                        End Try
                    Next
                Next
                Invalidate()
            End Set
        End Property

        Private Shared Function ParseColor(text As String) As Color
            If text.Contains(",") Then
                Dim p() As String = text.Split(","c)
                If p.Length = 3 Then Return Color.FromArgb(CInt(p(0)), CInt(p(1)), CInt(p(2)))
                If p.Length = 4 Then Return Color.FromArgb(CInt(p(0)), CInt(p(1)), CInt(p(2)), CInt(p(3)))
            End If
            Return Color.FromName(text)
        End Function
#End Region

#Region "Cells"
        ''' <summary>The value of a cell; Nothing for a cell never set.</summary>
        Default Public Property Item(row As Integer, col As Integer) As Object
            Get
                Return GetCellValue(row, col)
            End Get
            Set(value As Object)
                SetCellValue(row, col, value)
            End Set
        End Property

        Public Function GetCellCheck(row As Integer, col As Integer) As CheckEnum
            Dim cd As CellData = CellAt(row, col, False)
            Return If(cd Is Nothing, CheckEnum.None, cd.Checked)
        End Function

        Public Sub SetCellCheck(row As Integer, col As Integer, check As CheckEnum)
            CellAt(row, col, True).Checked = check
            Invalidate()
        End Sub

        Public Function GetCellRange(row1 As Integer, col1 As Integer, row2 As Integer, col2 As Integer) As CellRange
            Return New CellRange(Me, row1, col1, row2, col2)
        End Function

        ''' <summary>Rectangle of the cell in client coordinates; with show = True the grid scrolls to it first.</summary>
        Public Function GetCellRect(row As Integer, col As Integer, Optional show As Boolean = True) As Rectangle
            If show Then ScrollIntoView(row, col)
            Return CellRect(row, col)
        End Function

        ''' <summary>The style given to the cell (through a CellRange), or Nothing.</summary>
        Public Function GetCellStyle(row As Integer, col As Integer) As CellStyle
            Dim cd As CellData = CellAt(row, col, False)
            Return If(cd Is Nothing, Nothing, cd.Style)
        End Function

        ''' <summary>Clears content, styles and/or user data of every cell, keeping the rows and columns.</summary>
        Public Overridable Sub Clear(flags As ClearFlags)
            ClearRange(0, 0, RowList.Count - 1, ColList.Count - 1, flags)
        End Sub

        Public Overridable Sub Clear()
            Clear(ClearFlags.All)
        End Sub

        ''' <summary>Clears content, styles and/or user data of the cells from (row1, col1) to (row2, col2).</summary>
        Public Overridable Sub Clear(flags As ClearFlags, row1 As Integer, col1 As Integer, row2 As Integer, col2 As Integer)
            ClearRange(Math.Min(row1, row2), Math.Min(col1, col2), Math.Max(row1, row2), Math.Max(col1, col2), flags)
        End Sub

        Friend Sub ClearRange(r1 As Integer, c1 As Integer, r2 As Integer, c2 As Integer, flags As ClearFlags)
            If IsEditing Then FinishEdit(True)
            For r As Integer = Math.Max(0, r1) To Math.Min(r2, RowList.Count - 1)
                For c As Integer = Math.Max(0, c1) To Math.Min(c2, ColList.Count - 1)
                    Dim cd As CellData = CellAt(r, c, False)
                    If cd Is Nothing Then Continue For
                    If (flags And ClearFlags.Content) <> 0 Then
                        cd.Value = Nothing
                        cd.Checked = CheckEnum.None
                        cd.Picture = Nothing
                    End If
                    If (flags And ClearFlags.Style) <> 0 Then
                        cd.Style = Nothing
                        cd.BackColor = Color.Empty
                        cd.ForeColor = Color.Empty
                        cd.Font = Nothing
                        cd.Align = Nothing
                        cd.PictureAlign = Nothing
                    End If
                    If (flags And ClearFlags.UserData) <> 0 Then
                        cd.Data = Nothing
                        cd.Tag = Nothing
                    End If
                Next
            Next
            Invalidate()
        End Sub

        Public Function HitTest(pt As Point) As HitTestInfo
            Return New HitTestInfo(RowAtY(pt.Y), ColAtX(pt.X))
        End Function


        ''' <summary>Designer initialisation: layout and painting wait until EndInit.</summary>
        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
            BeginUpdate()
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
            EndUpdate()
        End Sub

        Public Sub BeginUpdate()
            _updating += 1
        End Sub

        Public Sub EndUpdate()
            If _updating > 0 Then _updating -= 1
            If _updating = 0 Then LayoutChanged()
        End Sub

        ''' <summary>Width that the text of the cell needs, in pixels.</summary>
        Friend Function MeasureCell(g As Graphics, row As Integer, col As Integer) As Size
            Dim st As CellStyle = CellStyleFor(row, col)
            Dim txt As String = GetCellText(row, col)
            Dim sz As Size = If(txt.Length = 0, Size.Empty, TextRenderer.MeasureText(g, txt, If(st.Font, Font), New Size(Integer.MaxValue, Integer.MaxValue), TextFormatFlags.NoPadding))
            Dim cd As CellData = CellAt(row, col, False)
            If cd IsNot Nothing Then
                If cd.Checked <> CheckEnum.None Then sz.Width += 16
                If cd.Picture IsNot Nothing Then sz.Width += cd.Picture.Width + 2 : sz.Height = Math.Max(sz.Height, cd.Picture.Height)
            End If
            If OutlineShown AndAlso col = TreeColumn Then sz.Width += OutlineIndent * (RowList(row).Level + 1)
            Return sz
        End Function

        ''' <summary>Sets the width of columns col1..col2 to fit their widest shown cell plus extra pixels.</summary>
        Friend Sub AutoSizeColumns(col1 As Integer, col2 As Integer, extra As Integer)
            AutoSizeColumns(0, col1, RowList.Count - 1, col2, extra)
        End Sub

        ''' <summary>Sets the width of columns col1..col2 to fit their widest shown cell in rows row1..row2 plus extra pixels.</summary>
        Friend Sub AutoSizeColumns(row1 As Integer, col1 As Integer, row2 As Integer, col2 As Integer, extra As Integer, Optional equal As Boolean = False)
            Dim widest As Integer = 0
            Using g As Graphics = CreateGraphics()
                For c As Integer = Math.Max(0, col1) To Math.Min(col2, ColList.Count - 1)
                    Dim w As Integer = 0
                    For r As Integer = Math.Max(0, row1) To Math.Min(row2, RowList.Count - 1)
                        If RowShown(r) Then w = Math.Max(w, MeasureCell(g, r, c).Width)
                    Next
                    ColList(c)._width = w + 6 + extra
                    widest = Math.Max(widest, ColList(c)._width)
                Next
            End Using
            ' With equal, every column of the range takes the width of the widest.
            If equal Then
                For c As Integer = Math.Max(0, col1) To Math.Min(col2, ColList.Count - 1)
                    ColList(c)._width = widest
                Next
            End If
            LayoutChanged()
        End Sub

        ''' <summary>Sets the height of rows row1..row2 to fit the cells of col1..col2 plus extra pixels.</summary>
        Friend Sub AutoSizeRowRange(row1 As Integer, col1 As Integer, row2 As Integer, col2 As Integer, extra As Integer)
            Using g As Graphics = CreateGraphics()
                For r As Integer = Math.Max(0, row1) To Math.Min(row2, RowList.Count - 1)
                    Dim h As Integer = DefaultRowHeight - 4
                    For c As Integer = Math.Max(0, col1) To Math.Min(col2, ColList.Count - 1)
                        Dim st As CellStyle = CellStyleFor(r, c)
                        Dim txt As String = GetCellText(r, c)
                        If txt.Length = 0 Then Continue For
                        Dim w As Integer = Math.Max(1, ColWidthOf(c) - 4)
                        Dim sz As Size = TextRenderer.MeasureText(g, txt, If(st.Font, Font), New Size(w, Integer.MaxValue), TextFormatFlags.WordBreak Or TextFormatFlags.NoPadding)
                        h = Math.Max(h, sz.Height)
                    Next
                    RowList(r).Height = h + 4 + extra
                Next
            End Using
            LayoutChanged()
        End Sub

        ''' <summary>First row from startRow whose text in col equals (or, with fullMatch False, starts with) text; -1 if none.</summary>
        Public Function FindRow(text As String, startRow As Integer, col As Integer, caseSensitive As Boolean, fullMatch As Boolean) As Integer
            Dim cmp As StringComparison = If(caseSensitive, StringComparison.Ordinal, StringComparison.OrdinalIgnoreCase)
            If IgnoreDiacritics Then text = StripDiacritics(text)
            For r As Integer = Math.Max(0, startRow) To RowList.Count - 1
                Dim t As String = GetCellText(r, col)
                If IgnoreDiacritics Then t = StripDiacritics(t)
                If fullMatch Then
                    If String.Equals(t, text, cmp) Then Return r
                ElseIf t.StartsWith(text, cmp) Then
                    Return r
                End If
            Next
            Return -1
        End Function

        Private Shared Function StripDiacritics(s As String) As String
            Dim sb As New System.Text.StringBuilder
            For Each ch As Char In s.Normalize(System.Text.NormalizationForm.FormD)
                If Globalization.CharUnicodeInfo.GetUnicodeCategory(ch) <> Globalization.UnicodeCategory.NonSpacingMark Then sb.Append(ch)
            Next
            Return sb.ToString().Normalize(System.Text.NormalizationForm.FormC)
        End Function

        ''' <summary>Text of the selection: tab between cells, CR between rows.</summary>
        Friend Function SelectionText() As String
            Dim s As CellRange = Selection
            Dim sb As New System.Text.StringBuilder
            For r As Integer = s.TopRow To s.BottomRow
                If r > s.TopRow Then sb.Append(vbCr)
                For c As Integer = s.LeftCol To s.RightCol
                    If c > s.LeftCol Then sb.Append(vbTab)
                    sb.Append(GetCellText(r, c))
                Next
            Next
            Return sb.ToString()
        End Function

        ''' <summary>Orders the scrollable rows by the text of col (numbers compared as numbers).</summary>
        Friend Sub SortRows(col As Integer, descending As Boolean, ignoreCase As Boolean)
            If col < 0 OrElse col >= ColList.Count OrElse RowList.Count - _fixedRows < 2 Then Return
            Dim column As Column = ColList(col)
            Dim body As List(Of Row) = RowList.GetRange(_fixedRows, RowList.Count - _fixedRows)
            Dim keyed = body.Select(Function(r, i) New With {.Row = r, .Pos = i}).ToList()
            keyed.Sort(Function(a, b)
                           Dim ta As String = CellText(a.Row, column), tb As String = CellText(b.Row, column)
                           Dim da As Double, db As Double
                           Dim res As Integer
                           If Double.TryParse(ta, da) AndAlso Double.TryParse(tb, db) Then
                               res = da.CompareTo(db)
                           Else
                               res = String.Compare(ta, tb, If(ignoreCase, StringComparison.CurrentCultureIgnoreCase, StringComparison.CurrentCulture))
                           End If
                           If descending Then res = -res
                           If res = 0 Then res = a.Pos.CompareTo(b.Pos)
                           Return res
                       End Function)
            For i As Integer = 0 To keyed.Count - 1
                RowList(_fixedRows + i) = keyed(i).Row
            Next
            Renumber()
            StructureChanged()
        End Sub

        Private Shared Function CellText(r As Row, c As Column) As String
            Dim cd As CellData = r.GetCell(c, False)
            If cd Is Nothing OrElse cd.Value Is Nothing Then Return ""
            Return Convert.ToString(cd.Value)
        End Function
#End Region

#Region "Selection"
        Friend Property SelectionModeRows As Boolean
        Friend Property ListBoxSelection As Boolean

        Friend Property CursorRow As Integer
            Get
                Return _row
            End Get
            Set(value As Integer)
                SetCursor(value, _col, True)
            End Set
        End Property

        Friend Property CursorCol As Integer
            Get
                Return _col
            End Get
            Set(value As Integer)
                SetCursor(_row, value, True)
            End Set
        End Property

        Friend Property SelRow As Integer
            Get
                Return _rowSel
            End Get
            Set(value As Integer)
                _rowSel = Math.Min(value, RowList.Count - 1)
                Invalidate()
                OnSelChange(EventArgs.Empty)
            End Set
        End Property

        Friend Property SelCol As Integer
            Get
                Return _colSel
            End Get
            Set(value As Integer)
                _colSel = Math.Min(value, ColList.Count - 1)
                Invalidate()
                OnSelChange(EventArgs.Empty)
            End Set
        End Property

        ''' <summary>Moves the cursor cell (collapsing the selection to it), raising BeforeRowColChange, RowColChange and SelChange.</summary>
        Friend Function SetCursor(row As Integer, col As Integer, collapseSelection As Boolean) As Boolean
            If row >= RowList.Count Then row = RowList.Count - 1
            If col >= ColList.Count Then col = ColList.Count - 1
            If row < -1 Then row = -1
            If col < -1 Then col = -1
            Dim changed As Boolean = (row <> _row OrElse col <> _col)
            If changed Then
                Dim e As New RangeEventArgs(New CellRange(Me, _row, _col, _rowSel, _colSel), New CellRange(Me, row, col, row, col))
                OnBeforeRowColChange(e)
                If e.Cancel Then Return False
                If IsEditing Then
                    If Not FinishEdit(False) Then Return False
                End If
                If _row >= 0 AndAlso _col >= 0 Then OnLeaveCell(EventArgs.Empty)
            End If
            Dim selChanged As Boolean = changed OrElse (collapseSelection AndAlso (_rowSel <> row OrElse _colSel <> col))
            _row = row
            _col = col
            If collapseSelection Then
                _rowSel = row
                _colSel = col
            End If
            Invalidate()
            If changed AndAlso (ScrollOptions And ScrollFlags.ShowFocusCell) <> 0 Then ScrollIntoView(row, col)
            If changed Then
                _buttonCancelled = False
                If ShowButtons = ShowButtonsEnum.Always AndAlso row >= _fixedRows AndAlso col >= _fixedCols AndAlso AllowEditingCore AndAlso ColList(col)._allowEditing Then
                    ' With buttons always shown, BeforeEdit tells the grid whether the new cell can be
                    ' edited and lets the handler set the cell's ComboList before its button is drawn.
                    Dim be As New RowColEventArgs(row, col)
                    OnBeforeEdit(be)
                    _buttonCancelled = be.Cancel
                End If
                OnRowColChange(EventArgs.Empty)
                If row >= 0 AndAlso col >= 0 Then OnEnterCell(EventArgs.Empty)
            End If
            If selChanged Then OnSelChange(EventArgs.Empty)
            Return True
        End Function

        Private _buttonCancelled As Boolean

        Public ReadOnly Property Selection As CellRange
            Get
                If SelectionModeRows OrElse ListBoxSelection Then
                    Return New CellRange(Me, _row, _fixedCols, If(_rowSel < 0, _row, _rowSel), ColList.Count - 1)
                End If
                Return New CellRange(Me, _row, _col, If(_rowSel < 0, _row, _rowSel), If(_colSel < 0, _col, _colSel))
            End Get
        End Property

        Friend Function CellSelected(row As Integer, col As Integer) As Boolean
            If ListBoxSelection Then Return RowList(row).Selected OrElse (row = _row AndAlso col >= _fixedCols)
            If _row < 0 Then Return False
            Return Selection.Contains(row, col)
        End Function

        ''' <summary>Makes (row1, col1) the cursor and extends the selection to (row2, col2).</summary>
        Public Overloads Sub [Select](row1 As Integer, col1 As Integer, row2 As Integer, col2 As Integer)
            If SetCursor(row1, col1, False) Then
                _rowSel = Math.Min(row2, RowList.Count - 1)
                _colSel = Math.Min(col2, ColList.Count - 1)
                Invalidate()
                OnSelChange(EventArgs.Empty)
            End If
        End Sub

        Public Overloads Sub [Select](row As Integer, col As Integer)
            [Select](row, col, row, col)
        End Sub

        ''' <summary>Selects the range; with show the grid scrolls so that the range, from its cursor cell, is in view.</summary>
        Public Overloads Sub [Select](row1 As Integer, col1 As Integer, row2 As Integer, col2 As Integer, show As Boolean)
            [Select](row1, col1, row2, col2)
            If show Then
                ScrollIntoView(row2, col2)
                ScrollIntoView(row1, col1)
            End If
        End Sub
#End Region

#Region "Events"
        Public Event BeforeEdit As RowColEventHandler
        Public Event StartEdit As RowColEventHandler
        Public Event SetupEditor As RowColEventHandler
        Public Event ValidateEdit As ValidateEditEventHandler
        Public Event AfterEdit As RowColEventHandler
        Public Event KeyDownEdit As KeyEditEventHandler
        Public Event ChangeEdit As EventHandler
        Public Event ComboCloseUp As RowColEventHandler
        Public Event CellButtonClick As RowColEventHandler
        Public Event BeforeMouseDown As BeforeMouseDownEventHandler
        Public Event MouseEnterCell As RowColEventHandler
        Public Event MouseLeaveCell As RowColEventHandler
        Public Event OwnerDrawCell As OwnerDrawCellEventHandler
        Public Event RowColChange As EventHandler
        Public Event BeforeRowColChange As RangeEventHandler
        Public Event SelChange As EventHandler
        Public Event AfterScroll As RangeEventHandler
        Public Event BeforeCollapse As RowColEventHandler
        Public Event AfterCollapse As RowColEventHandler
        Public Event AfterResizeColumn As RowColEventHandler
        Public Event BeforeDragColumn As DragRowColEventHandler
        Public Event AfterDragColumn As DragRowColEventHandler
        Public Event BeforeDragRow As DragRowColEventHandler
        Public Event AfterDragRow As DragRowColEventHandler
        Public Event GetCellErrorInfo As GetErrorInfoEventHandler
        Public Event DataBindingComplete As EventHandler
        Public Event EnterCell As EventHandler
        Public Event LeaveCell As EventHandler

        Protected Overridable Sub OnBeforeEdit(e As RowColEventArgs)
            RaiseEvent BeforeEdit(Me, e)
        End Sub
        Protected Overridable Sub OnStartEdit(e As RowColEventArgs)
            RaiseEvent StartEdit(Me, e)
        End Sub
        Protected Overridable Sub OnSetupEditor(e As RowColEventArgs)
            RaiseEvent SetupEditor(Me, e)
        End Sub
        Protected Overridable Sub OnValidateEdit(e As ValidateEditEventArgs)
            RaiseEvent ValidateEdit(Me, e)
        End Sub
        Protected Overridable Sub OnAfterEdit(e As RowColEventArgs)
            RaiseEvent AfterEdit(Me, e)
        End Sub
        Protected Overridable Sub OnKeyDownEdit(e As KeyEditEventArgs)
            RaiseEvent KeyDownEdit(Me, e)
        End Sub
        Protected Overridable Sub OnChangeEdit(e As EventArgs)
            RaiseEvent ChangeEdit(Me, e)
        End Sub
        Protected Overridable Sub OnComboCloseUp(e As RowColEventArgs)
            RaiseEvent ComboCloseUp(Me, e)
        End Sub
        Protected Overridable Sub OnCellButtonClick(e As RowColEventArgs)
            RaiseEvent CellButtonClick(Me, e)
        End Sub
        Protected Overridable Sub OnBeforeMouseDown(e As BeforeMouseDownEventArgs)
            RaiseEvent BeforeMouseDown(Me, e)
        End Sub
        Protected Overridable Sub OnMouseEnterCell(e As RowColEventArgs)
            RaiseEvent MouseEnterCell(Me, e)
        End Sub
        Protected Overridable Sub OnMouseLeaveCell(e As RowColEventArgs)
            RaiseEvent MouseLeaveCell(Me, e)
        End Sub
        Protected Overridable Sub OnOwnerDrawCell(e As OwnerDrawCellEventArgs)
            RaiseEvent OwnerDrawCell(Me, e)
        End Sub
        Protected Overridable Sub OnRowColChange(e As EventArgs)
            RaiseEvent RowColChange(Me, e)
        End Sub
        Protected Overridable Sub OnBeforeRowColChange(e As RangeEventArgs)
            RaiseEvent BeforeRowColChange(Me, e)
        End Sub
        Protected Overridable Sub OnSelChange(e As EventArgs)
            RaiseEvent SelChange(Me, e)
        End Sub
        Protected Overridable Sub OnAfterScroll(e As RangeEventArgs)
            RaiseEvent AfterScroll(Me, e)
        End Sub
        ''' <summary>Called after the grid scrolled, with the direction.</summary>
        Protected Overridable Sub OnScroll(sb As ScrollBars)
        End Sub
        Protected Overridable Sub OnBeforeCollapse(e As RowColEventArgs)
            RaiseEvent BeforeCollapse(Me, e)
        End Sub
        Protected Overridable Sub OnAfterCollapse(e As RowColEventArgs)
            RaiseEvent AfterCollapse(Me, e)
        End Sub
        Protected Overridable Sub OnAfterResizeColumn(e As RowColEventArgs)
            RaiseEvent AfterResizeColumn(Me, e)
        End Sub
        Protected Overridable Sub OnBeforeDragColumn(e As DragRowColEventArgs)
            RaiseEvent BeforeDragColumn(Me, e)
        End Sub
        Protected Overridable Sub OnAfterDragColumn(e As DragRowColEventArgs)
            RaiseEvent AfterDragColumn(Me, e)
        End Sub
        Protected Overridable Sub OnBeforeDragRow(e As DragRowColEventArgs)
            RaiseEvent BeforeDragRow(Me, e)
        End Sub
        Protected Overridable Sub OnAfterDragRow(e As DragRowColEventArgs)
            RaiseEvent AfterDragRow(Me, e)
        End Sub
        Protected Overridable Sub OnGetCellErrorInfo(e As GetErrorInfoEventArgs)
            RaiseEvent GetCellErrorInfo(Me, e)
        End Sub
        Protected Overridable Sub OnDataBindingComplete(e As EventArgs)
            RaiseEvent DataBindingComplete(Me, e)
        End Sub
        ''' <summary>Raised after the cursor moved into a cell.</summary>
        Protected Overridable Sub OnEnterCell(e As EventArgs)
            RaiseEvent EnterCell(Me, e)
        End Sub
        ''' <summary>Raised before the cursor leaves its cell.</summary>
        Protected Overridable Sub OnLeaveCell(e As EventArgs)
            RaiseEvent LeaveCell(Me, e)
        End Sub
#End Region

#Region "Data binding"
        Private _dataSource As Object
        ''' <summary>
        ''' A DataTable or DataView (or anything with one): the grid gets one fixed row of column
        ''' names and one row per record, the first record's row made current, then DataBindingComplete
        ''' is raised. Nothing empties the grid.
        ''' </summary>
        Public Property DataSource As Object
            Get
                Return _dataSource
            End Get
            Set(value As Object)
                ' Values are copied into the cells once, so later changes to the table never reach
                ' the grid and edits are never written back, while C1FlexGrid stays bound to its
                ' data. Only a DataTable, a DataView or a DataSet with a table is read here; any
                ' other source, such as a list or a BindingSource that C1FlexGrid accepts, leaves
                ' just the fixed rows.
                _dataSource = value
                Dim view As System.Data.DataView = Nothing
                If TypeOf value Is System.Data.DataTable Then
                    view = DirectCast(value, System.Data.DataTable).DefaultView
                ElseIf TypeOf value Is System.Data.DataView Then
                    view = DirectCast(value, System.Data.DataView)
                ElseIf TypeOf value Is System.Data.DataSet AndAlso DirectCast(value, System.Data.DataSet).Tables.Count > 0 Then
                    view = DirectCast(value, System.Data.DataSet).Tables(0).DefaultView
                End If
                BeginUpdate()
                Try
                    If view Is Nothing Then
                        SetRowCount(_fixedRows)
                    Else
                        Dim fc As Integer = _fixedCols
                        If AutoGenerateColumns Then SetColCount(fc + view.Table.Columns.Count)
                        SetRowCount(1 + view.Count)
                        FixedRowCount = 1
                        For c As Integer = 0 To view.Table.Columns.Count - 1
                            If fc + c >= ColList.Count Then Exit For
                            CellAt(0, fc + c, True).Value = view.Table.Columns(c).ColumnName
                            For r As Integer = 0 To view.Count - 1
                                CellAt(1 + r, fc + c, True).Value = view(r)(c)
                            Next
                        Next
                    End If
                Finally
                    EndUpdate()
                End Try
                If AutoResize AndAlso view IsNot Nothing Then AutoSizeColumns(0, ColList.Count - 1, 0)
                If view IsNot Nothing AndAlso view.Count > 0 Then SetCursor(1, _fixedCols, True)
                OnDataBindingComplete(EventArgs.Empty)
            End Set
        End Property
#End Region

#Region "Painting"
        Private Const CheckSize As Integer = 13

        ''' <summary>The style a cell is drawn with: Normal or Fixed, then the cell's style and own settings.</summary>
        Friend Function CellStyleFor(row As Integer, col As Integer) As CellStyle
            Dim isFixed As Boolean = row < _fixedRows OrElse col < _fixedCols
            Dim st As CellStyle = _styles(If(isFixed, "Fixed", "Normal")).Clone()
            st.Name = Nothing
            If st.Font Is Nothing Then st.Font = Font
            If st.BackColor.IsEmpty Then st.BackColor = If(isFixed, BackColorFixed, BackColor)
            If st.ForeColor.IsEmpty Then st.ForeColor = If(isFixed, ForeColorFixed, ForeColor)
            Dim column As Column = ColList(col)
            If Not st.TextAlign.HasValue Then
                If row < _fixedRows AndAlso column.TextAlignFixed.HasValue Then
                    st.TextAlign = column.TextAlignFixed
                ElseIf column.TextAlign.HasValue Then
                    st.TextAlign = column.TextAlign
                End If
            End If
            Dim cd As CellData = CellAt(row, col, False)
            If cd IsNot Nothing Then
                If cd.Style IsNot Nothing Then
                    st.MergeFrom(cd.Style)
                    st.Name = cd.Style.Name
                End If
                If cd.Font IsNot Nothing Then st.Font = cd.Font
                If Not cd.BackColor.IsEmpty Then st.BackColor = cd.BackColor
                If Not cd.ForeColor.IsEmpty Then st.ForeColor = cd.ForeColor
                If cd.Align.HasValue Then st.TextAlign = cd.Align
                If cd.PictureAlign.HasValue Then st.ImageAlign = cd.PictureAlign.Value
            End If
            If Not st.TextAlign.HasValue Then
                ' General alignment: numbers right, text left.
                Dim d As Double
                st.TextAlign = If(Double.TryParse(GetCellText(row, col), d), TextAlignEnum.RightCenter, TextAlignEnum.LeftCenter)
            End If
            Return st
        End Function

        Private Function Highlighted(row As Integer, col As Integer) As Boolean
            If row < _fixedRows OrElse col < _fixedCols Then Return False
            Select Case _highLight
                Case HighLightEnum.Never
                    Return False
                Case HighLightEnum.WithFocus
                    If Not ContainsFocus Then Return False
            End Select
            If Not CellSelected(row, col) Then Return False
            ' The cursor cell of a plain cell selection keeps its colours and shows the focus rectangle.
            If Not (SelectionModeRows OrElse ListBoxSelection) AndAlso row = _row AndAlso col = _col Then Return False
            Return True
        End Function

        Private Function MergeEnabled(row As Integer, col As Integer) As Boolean
            Select Case AllowMerging
                Case AllowMergingEnum.None, AllowMergingEnum.Spill
                    Return False
                Case AllowMergingEnum.FixedOnly
                    Return row < _fixedRows OrElse col < _fixedCols
                Case AllowMergingEnum.Outline
                    Return False
            End Select
            Return True
        End Function

        ''' <summary>The block of equal neighbouring cells that (row, col) is merged into.</summary>
        Friend Function MergedRange(row As Integer, col As Integer) As CellRange
            Dim rg As New CellRange(Me, row, col, row, col)
            If Not MergeEnabled(row, col) Then Return rg
            Dim txt As String = GetCellText(row, col)
            If txt.Length = 0 Then Return rg
            Dim fixedRow As Boolean = row < _fixedRows, fixedCol As Boolean = col < _fixedCols
            If RowList(row).AllowMerging Then
                Dim c1 As Integer = col, c2 As Integer = col
                While c1 - 1 >= 0 AndAlso (c1 - 1 < _fixedCols) = fixedCol AndAlso GetCellText(row, c1 - 1) = txt
                    c1 -= 1
                End While
                While c2 + 1 < ColList.Count AndAlso (c2 + 1 < _fixedCols) = fixedCol AndAlso GetCellText(row, c2 + 1) = txt
                    c2 += 1
                End While
                If c1 <> c2 Then Return New CellRange(Me, row, c1, row, c2)
            End If
            If ColList(col).AllowMerging Then
                Dim r1 As Integer = row, r2 As Integer = row
                While r1 - 1 >= 0 AndAlso (r1 - 1 < _fixedRows) = fixedRow AndAlso GetCellText(r1 - 1, col) = txt
                    r1 -= 1
                End While
                While r2 + 1 < RowList.Count AndAlso (r2 + 1 < _fixedRows) = fixedRow AndAlso GetCellText(r2 + 1, col) = txt
                    r2 += 1
                End While
                Return New CellRange(Me, r1, col, r2, col)
            End If
            Return rg
        End Function

        Private Function RangeRect(rg As CellRange) As Rectangle
            Dim top As Integer = RowTop(rg.TopRow)
            Dim left As Integer = ColLeft(rg.LeftCol)
            Dim bottom As Integer = RowTop(rg.BottomRow) + If(RowShown(rg.BottomRow), RowHeightOf(rg.BottomRow), 0)
            Dim right As Integer = ColLeft(rg.RightCol) + ShownColWidth(rg.RightCol)
            Return Rectangle.FromLTRB(left, top, right, bottom)
        End Function

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            Dim g As Graphics = e.Graphics
            Dim area As Rectangle = CellArea
            Using bk As New SolidBrush(BackColorBkg)
                g.FillRectangle(bk, ClientRectangle)
            End Using
            If _updating = 0 AndAlso RowList.Count > 0 AndAlso ColList.Count > 0 Then
                Dim fh As Integer = FixedHeight(), fw As Integer = FixedWidth()
                Dim fixedRows As New List(Of Integer), bodyRows As New List(Of Integer)
                Dim fixedCols As New List(Of Integer), bodyCols As New List(Of Integer)
                For i As Integer = 0 To _fixedRows - 1
                    If RowShown(i) Then fixedRows.Add(i)
                Next
                Dim last As Integer = LastVisibleRow()
                For i As Integer = TopRowIndex To last
                    If RowShown(i) Then bodyRows.Add(i)
                Next
                For i As Integer = 0 To _fixedCols - 1
                    If ColShown(i) Then fixedCols.Add(i)
                Next
                Dim lastC As Integer = LastVisibleCol()
                For i As Integer = LeftColIndex To lastC
                    If ColShown(i) Then bodyCols.Add(i)
                Next
                PaintRegion(g, bodyRows, bodyCols, Rectangle.FromLTRB(fw, fh, area.Right, area.Bottom))
                PaintRegion(g, fixedRows, bodyCols, Rectangle.FromLTRB(fw, 0, area.Right, Math.Min(fh, area.Bottom)))
                PaintRegion(g, bodyRows, fixedCols, Rectangle.FromLTRB(0, fh, Math.Min(fw, area.Right), area.Bottom))
                PaintRegion(g, fixedRows, fixedCols, Rectangle.FromLTRB(0, 0, Math.Min(fw, area.Right), Math.Min(fh, area.Bottom)))
                ' Focus rectangle on the cursor cell.
                If FocusRect <> FocusRectEnum.None AndAlso ContainsFocus AndAlso Not IsEditing AndAlso _row >= _fixedRows AndAlso _col >= _fixedCols AndAlso _row < RowList.Count AndAlso _col < ColList.Count AndAlso RowShown(_row) Then
                    Dim rc As Rectangle = CellRect(_row, _col)
                    rc.Width -= 1
                    rc.Height -= 1
                    g.SetClip(Rectangle.FromLTRB(fw, fh, area.Right, area.Bottom))
                    If FocusRect = FocusRectEnum.Heavy Then
                        Using p As New Pen(ForeColor, 2)
                            g.DrawRectangle(p, rc)
                        End Using
                    Else
                        ControlPaint.DrawFocusRectangle(g, rc)
                    End If
                    g.ResetClip()
                End If
            End If
            If _borderStyle <> Util.BaseControls.BorderStyleEnum.None Then
                ' Every style other than None gets the same one-pixel solid line here, while
                ' C1FlexGrid draws Fixed3D, FixedSingle and its other border styles differently.
                ControlPaint.DrawBorder(g, ClientRectangle, SystemColors.ControlDark, ButtonBorderStyle.Solid)
            End If
            MyBase.OnPaint(e)
        End Sub

        Private Sub PaintRegion(g As Graphics, rows As List(Of Integer), cols As List(Of Integer), clip As Rectangle)
            If rows.Count = 0 OrElse cols.Count = 0 OrElse clip.Width <= 0 OrElse clip.Height <= 0 Then Return
            Dim state As Drawing2D.GraphicsState = g.Save()
            g.SetClip(clip)
            Dim firstRow As Integer = rows(0), firstCol As Integer = cols(0)
            For Each r As Integer In rows
                For Each c As Integer In cols
                    Dim rg As CellRange = MergedRange(r, c)
                    Dim bounds As Rectangle
                    If rg.TopRow <> rg.BottomRow OrElse rg.LeftCol <> rg.RightCol Then
                        ' Paint a merged block once, from its first cell on screen.
                        If r <> Math.Max(rg.TopRow, firstRow) AndAlso rows.Contains(Math.Max(rg.TopRow, firstRow)) Then Continue For
                        If c <> Math.Max(rg.LeftCol, firstCol) AndAlso cols.Contains(Math.Max(rg.LeftCol, firstCol)) Then Continue For
                        bounds = RangeRect(rg)
                    Else
                        bounds = CellRect(r, c)
                        If AllowMerging = AllowMergingEnum.Spill OrElse (AllowMerging = AllowMergingEnum.Outline AndAlso RowList(r).IsNode) Then
                            ' Text spills over the empty cells to its right.
                            Dim cc As Integer = c + 1
                            While cc < ColList.Count AndAlso (cc < _fixedCols) = (c < _fixedCols) AndAlso GetCellText(r, cc).Length = 0 AndAlso GetCellText(r, c).Length > 0
                                bounds.Width += ShownColWidth(cc)
                                cc += 1
                            End While
                        End If
                    End If
                    If bounds.Width <= 0 OrElse bounds.Height <= 0 Then Continue For
                    PaintCell(g, r, c, bounds)
                Next
            Next
            g.Restore(state)
        End Sub

        Private Sub PaintCell(g As Graphics, row As Integer, col As Integer, bounds As Rectangle)
            Dim st As CellStyle = CellStyleFor(row, col)
            If Highlighted(row, col) Then
                st.BackColor = BackColorSel
                st.ForeColor = ForeColorSel
            End If
            Dim txt As String = GetCellText(row, col)
            Dim cd As CellData = CellAt(row, col, False)
            Dim img As Image = If(cd Is Nothing, Nothing, cd.Picture)
            If DrawMode = DrawModeEnum.OwnerDraw Then
                Dim e As New OwnerDrawCellEventArgs(Me, g, row, col, bounds, txt, img, st, False)
                OnOwnerDrawCell(e)
                If e.Handled Then Return
                txt = e.Text
                img = e.Image
                st = e.Style
            End If
            PaintCellParts(g, row, col, bounds, txt, img, st, DrawCellFlags.All)
        End Sub

        ''' <summary>The grid's own painting of a cell: background, grid lines and content (outline button, check box, picture, text).</summary>
        Friend Sub PaintCellParts(g As Graphics, row As Integer, col As Integer, bounds As Rectangle, text As String, image As Image, style As CellStyle, flags As DrawCellFlags)
            If style Is Nothing Then style = CellStyleFor(row, col)
            Dim isFixed As Boolean = row < _fixedRows OrElse col < _fixedCols
            If (flags And DrawCellFlags.Background) <> 0 Then
                Using b As New SolidBrush(If(style.BackColor.IsEmpty, BackColor, style.BackColor))
                    g.FillRectangle(b, bounds)
                End Using
            End If
            Dim lines As Integer = If(isFixed, GridLinesFixedMode, GridLinesMode)
            If (flags And DrawCellFlags.Border) <> 0 AndAlso lines <> Classic.GridStyleSettings.flexGridNone Then
                Using p As New Pen(If(isFixed, GridColorFixed, GridColor))
                    If lines <> Classic.GridStyleSettings.flexGridFlatHorz Then g.DrawLine(p, bounds.Right - 1, bounds.Top, bounds.Right - 1, bounds.Bottom - 1)
                    g.DrawLine(p, bounds.Left, bounds.Bottom - 1, bounds.Right - 1, bounds.Bottom - 1)
                End Using
            End If
            If (flags And DrawCellFlags.Content) = 0 Then Return
            Dim rc As Rectangle = Rectangle.FromLTRB(bounds.Left + 2, bounds.Top + 1, bounds.Right - 3, bounds.Bottom - 2)
            If row >= 0 AndAlso row < RowList.Count AndAlso col >= 0 AndAlso col < ColList.Count Then
                If OutlineShown AndAlso col = TreeColumn AndAlso row >= _fixedRows Then
                    Dim r As Row = RowList(row)
                    Dim indent As Integer = OutlineIndent * r.Level
                    If r.IsNode Then
                        Dim box As New Rectangle(rc.Left + indent + 1, rc.Top + (rc.Height - 9) \ 2, 9, 9)
                        Dim pic As Image = If(r.Collapsed, NodeClosedPicture, NodeOpenPicture)
                        If pic IsNot Nothing Then
                            g.DrawImage(pic, box.Left, rc.Top + (rc.Height - pic.Height) \ 2)
                        Else
                            Using p As New Pen(TreeColor)
                                g.DrawRectangle(p, box)
                                g.DrawLine(p, box.Left + 2, box.Top + 4, box.Right - 2, box.Top + 4)
                                If r.Collapsed Then g.DrawLine(p, box.Left + 4, box.Top + 2, box.Left + 4, box.Bottom - 2)
                            End Using
                        End If
                    End If
                    rc = Rectangle.FromLTRB(rc.Left + indent + OutlineIndent, rc.Top, rc.Right, rc.Bottom)
                End If
                Dim cd As CellData = CellAt(row, col, False)
                If cd IsNot Nothing AndAlso cd.Checked <> CheckEnum.None Then
                    Dim box As Rectangle = CheckBoxRect(rc, String.IsNullOrEmpty(text) AndAlso image Is Nothing)
                    Dim st As ButtonState = ButtonState.Flat
                    Select Case cd.Checked
                        Case CheckEnum.Checked, CheckEnum.TSChecked
                            st = st Or ButtonState.Checked
                        Case CheckEnum.Grayed, CheckEnum.TSGrayed
                            st = st Or ButtonState.Checked Or ButtonState.Inactive
                    End Select
                    ControlPaint.DrawCheckBox(g, box, st)
                    rc = Rectangle.FromLTRB(box.Right + 3, rc.Top, rc.Right, rc.Bottom)
                End If
            End If
            If image IsNot Nothing Then
                Dim x As Integer
                If style.ImageAlign = ImageAlignEnum.CenterCenter Then
                    x = rc.Left + (rc.Width - image.Width) \ 2
                Else
                    x = rc.Left
                End If
                g.DrawImage(image, x, rc.Top + (rc.Height - image.Height) \ 2, image.Width, image.Height)
                If style.ImageAlign <> ImageAlignEnum.CenterCenter Then rc = Rectangle.FromLTRB(rc.Left + image.Width + 2, rc.Top, rc.Right, rc.Bottom)
            End If
            If Not String.IsNullOrEmpty(text) AndAlso rc.Width > 0 Then
                Dim tf As TextFormatFlags = TextFormatFlags.NoPrefix Or TextFormatFlags.NoPadding
                Dim al As TextAlignEnum = If(style.TextAlign, TextAlignEnum.LeftCenter)
                Select Case al
                    Case TextAlignEnum.LeftTop, TextAlignEnum.CenterTop, TextAlignEnum.RightTop
                        tf = tf Or TextFormatFlags.Top
                    Case TextAlignEnum.LeftBottom, TextAlignEnum.CenterBottom, TextAlignEnum.RightBottom
                        tf = tf Or TextFormatFlags.Bottom
                    Case Else
                        tf = tf Or TextFormatFlags.VerticalCenter
                End Select
                Select Case al
                    Case TextAlignEnum.CenterTop, TextAlignEnum.CenterCenter, TextAlignEnum.CenterBottom
                        tf = tf Or TextFormatFlags.HorizontalCenter
                    Case TextAlignEnum.RightTop, TextAlignEnum.RightCenter, TextAlignEnum.RightBottom
                        tf = tf Or TextFormatFlags.Right
                End Select
                If WordWrap OrElse text.Contains(vbLf) Then tf = tf Or TextFormatFlags.WordBreak Else tf = tf Or TextFormatFlags.SingleLine Or TextFormatFlags.EndEllipsis
                If TextInset Then
                    Dim lightRc As Rectangle = rc
                    lightRc.Offset(1, 1)
                    TextRenderer.DrawText(g, text, If(style.Font, Font), lightRc, SystemColors.ControlLightLight, tf)
                    TextRenderer.DrawText(g, text, If(style.Font, Font), rc, SystemColors.GrayText, tf)
                Else
                    TextRenderer.DrawText(g, text, If(style.Font, Font), rc, If(style.ForeColor.IsEmpty, ForeColor, style.ForeColor), tf)
                End If
            End If
            If _showErrors AndAlso row >= _fixedRows AndAlso col >= _fixedCols AndAlso CellErrorText(row, col).Length > 0 Then
                Dim er As New Rectangle(bounds.Right - 12, bounds.Top + (bounds.Height - 10) \ 2, 10, 10)
                g.FillEllipse(Brushes.Red, er)
                TextRenderer.DrawText(g, "!", Font, er, Color.White, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter Or TextFormatFlags.NoPadding)
            End If
            ' Drop-down or ellipsis button on the cursor cell.
            If row = _row AndAlso col = _col AndAlso Not IsEditing AndAlso Not _buttonCancelled AndAlso ShowButtons = ShowButtonsEnum.Always AndAlso row >= _fixedRows AndAlso col >= _fixedCols Then
                Dim list As String = ListForCell(col)
                If list.Length > 0 Then PaintCellButton(g, bounds, list = "...")
            End If
        End Sub

        Private Shared Function CheckBoxRect(rc As Rectangle, centered As Boolean) As Rectangle
            Dim x As Integer = If(centered, rc.Left + (rc.Width - CheckSize) \ 2, rc.Left)
            Return New Rectangle(x, rc.Top + (rc.Height - CheckSize) \ 2, CheckSize, CheckSize)
        End Function

        Private Shared Function ButtonRect(bounds As Rectangle) As Rectangle
            Dim w As Integer = Math.Min(16, bounds.Width)
            Return New Rectangle(bounds.Right - w - 1, bounds.Top, w, bounds.Height - 1)
        End Function

        Private Sub PaintCellButton(g As Graphics, bounds As Rectangle, ellipsis As Boolean)
            Dim br As Rectangle = ButtonRect(bounds)
            If br.Width <= 2 OrElse br.Height <= 2 Then Return
            If ellipsis Then
                If CellButtonImage IsNot Nothing Then
                    g.FillRectangle(SystemBrushes.Control, br)
                    g.DrawImage(CellButtonImage, br.Left + (br.Width - CellButtonImage.Width) \ 2, br.Top + (br.Height - CellButtonImage.Height) \ 2)
                Else
                    ControlPaint.DrawButton(g, br, ButtonState.Normal)
                    TextRenderer.DrawText(g, "...", Font, br, SystemColors.ControlText, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter Or TextFormatFlags.NoPadding)
                End If
            Else
                ControlPaint.DrawComboButton(g, br, ButtonState.Normal)
            End If
        End Sub

        ''' <summary>Draws the cells of the range into a new bitmap.</summary>
        Public Function CreateImage(range As CellRange) As Image
            Dim widths As New List(Of Integer), heights As New List(Of Integer)
            Dim w As Integer = 0, h As Integer = 0
            For c As Integer = range.LeftCol To range.RightCol
                Dim cw As Integer = If(ColShown(c), ColWidthOf(c), 0)
                widths.Add(cw)
                w += cw
            Next
            For r As Integer = range.TopRow To range.BottomRow
                Dim rh As Integer = If(RowShown(r), RowHeightOf(r), 0)
                heights.Add(rh)
                h += rh
            Next
            Dim bmp As New Bitmap(Math.Max(1, w), Math.Max(1, h))
            Using g As Graphics = Graphics.FromImage(bmp)
                g.Clear(BackColor)
                Dim y As Integer = 0
                For ri As Integer = 0 To heights.Count - 1
                    Dim x As Integer = 0
                    For ci As Integer = 0 To widths.Count - 1
                        If widths(ci) > 0 AndAlso heights(ri) > 0 Then
                            PaintCell(g, range.TopRow + ri, range.LeftCol + ci, New Rectangle(x, y, widths(ci), heights(ri)))
                        End If
                        x += widths(ci)
                    Next
                    y += heights(ri)
                Next
            End Using
            Return bmp
        End Function
#End Region

#Region "Mouse and keyboard"
        Private Enum DragKind
            None
            Resize
            SelectCells
            MoveCol
            MoveRow
        End Enum
        Private _drag As DragKind = DragKind.None
        Private _dragIndex As Integer
        Private _dragStart As Point
        Private _dragWidth As Integer

        Private Function ResizeColAt(pt As Point) As Integer
            ' Only column widths can be dragged here, and only from the fixed rows, so Rows and
            ' Both give no row resizing, unlike C1FlexGrid, where those settings let the user drag
            ' row heights.
            If AllowResizing = AllowResizingEnum.None OrElse AllowResizing = AllowResizingEnum.Rows Then Return -1
            If pt.Y >= FixedHeight() OrElse _fixedRows = 0 Then Return -1
            Dim c As Integer = ColAtX(pt.X)
            If c < 0 Then Return -1
            Dim right As Integer = ColLeft(c) + ShownColWidth(c)
            If Math.Abs(pt.X - right) <= 3 Then Return c
            Dim left As Integer = ColLeft(c)
            If Math.Abs(pt.X - left) <= 3 Then
                For i As Integer = c - 1 To 0 Step -1
                    If ColShown(i) Then Return i
                Next
            End If
            Return -1
        End Function

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            If Not Focused AndAlso Not ContainsFocus Then Focus()
            Dim be As New BeforeMouseDownEventArgs(e)
            OnBeforeMouseDown(be)
            If Not be.Cancel AndAlso e.Button = MouseButtons.Left Then HandleLeftDown(e)
            MyBase.OnMouseDown(e)
        End Sub

        Private Sub HandleLeftDown(e As MouseEventArgs)
            Dim rc As Integer = ResizeColAt(e.Location)
            If rc >= 0 Then
                _drag = DragKind.Resize
                _dragIndex = rc
                _dragStart = e.Location
                _dragWidth = ColWidthOf(rc)
                Capture = True
                Return
            End If
            Dim row As Integer = RowAtY(e.Y), col As Integer = ColAtX(e.X)
            If row < 0 OrElse col < 0 Then Return
            ' Header cells start a column (or row) drag where that is allowed.
            If row < _fixedRows AndAlso col >= _fixedCols Then
                ' Only the exact value Columns starts a column drag (and only Rows starts a row
                ' drag below), so Both drags nothing here, while in C1FlexGrid Both lets the user
                ' drag both rows and columns.
                If (AllowDragging = AllowDraggingEnum.Columns) Then
                    _drag = DragKind.MoveCol
                    _dragIndex = col
                    _dragStart = e.Location
                    Capture = True
                Else
                    HeaderClicked(col)
                End If
                Return
            End If
            If col < _fixedCols AndAlso row >= _fixedRows Then
                If AllowDragging = AllowDraggingEnum.Rows Then
                    _drag = DragKind.MoveRow
                    _dragIndex = row
                    _dragStart = e.Location
                    Capture = True
                End If
                If Not SelectionModeRows AndAlso Not ListBoxSelection Then Return
            End If
            If row < _fixedRows Then Return
            ' Outline button.
            Dim cellRc As Rectangle = CellRect(row, col)
            If OutlineShown AndAlso col = TreeColumn AndAlso RowList(row).IsNode Then
                Dim bx As Integer = cellRc.Left + 2 + OutlineIndent * RowList(row).Level
                If e.X >= bx AndAlso e.X < bx + OutlineIndent Then
                    SetCollapsed(row, Not RowList(row).Collapsed, True)
                    Return
                End If
            End If
            Dim wasCurrent As Boolean = (row = _row AndAlso col = _col)
            ' Drop-down / ellipsis button of the cursor cell.
            If wasCurrent AndAlso Not _buttonCancelled AndAlso ShowButtons = ShowButtonsEnum.Always AndAlso col >= _fixedCols Then
                Dim list As String = ListForCell(col)
                If list.Length > 0 AndAlso ButtonRect(cellRc).Contains(e.Location) Then
                    If list = "..." Then
                        OnCellButtonClick(New RowColEventArgs(row, col))
                    Else
                        BeginEdit(row, col, Nothing, True)
                    End If
                    Return
                End If
            End If
            ' Check box.
            Dim cd As CellData = CellAt(row, col, False)
            If cd IsNot Nothing AndAlso cd.Checked <> CheckEnum.None AndAlso col >= _fixedCols Then
                Dim inner As Rectangle = Rectangle.FromLTRB(cellRc.Left + 2, cellRc.Top + 1, cellRc.Right - 3, cellRc.Bottom - 2)
                Dim box As Rectangle = CheckBoxRect(inner, GetCellText(row, col).Length = 0 AndAlso cd.Picture Is Nothing)
                box.Inflate(2, 2)
                If box.Contains(e.Location) Then
                    If Not wasCurrent Then SetCursor(row, col, True)
                    ToggleCheck(row, col)
                    Return
                End If
            End If
            If ListBoxSelection Then
                If (ModifierKeys And Keys.Control) <> 0 Then
                    RowList(row).Selected = Not RowList(row).Selected
                    SetCursor(row, col, True)
                    OnSelChange(EventArgs.Empty)
                ElseIf (ModifierKeys And Keys.Shift) <> 0 AndAlso _row >= _fixedRows Then
                    Dim a As Integer = Math.Min(_row, row), b As Integer = Math.Max(_row, row)
                    For i As Integer = _fixedRows To RowList.Count - 1
                        RowList(i).Selected = (i >= a AndAlso i <= b)
                    Next
                    SetCursor(row, col, False)
                    OnSelChange(EventArgs.Empty)
                Else
                    For i As Integer = 0 To RowList.Count - 1
                        RowList(i).Selected = (i = row)
                    Next
                    SetCursor(row, col, True)
                    OnSelChange(EventArgs.Empty)
                End If
                Invalidate()
                Return
            End If
            If (ModifierKeys And Keys.Shift) <> 0 AndAlso _row >= 0 AndAlso AllowSelectionCore Then
                _rowSel = row
                _colSel = col
                Invalidate()
                OnSelChange(EventArgs.Empty)
                Return
            End If
            If col < _fixedCols Then
                ' Clicking a row header moves to the row and, with AllowBigSelection, selects it.
                If SetCursor(row, _fixedCols, True) AndAlso AllowBigSelection Then
                    _colSel = ColList.Count - 1
                    Invalidate()
                    OnSelChange(EventArgs.Empty)
                End If
                Return
            End If
            If Not SetCursor(row, col, True) Then Return
            ScrollIntoView(row, col)
            If wasCurrent AndAlso AllowEditingCore AndAlso EditOnMouse AndAlso ColList(col)._allowEditing Then
                ' A click on the cursor cell opens its list (the one BeforeEdit gives, or the column's).
                If BeginEdit(row, col, Nothing, True, True) Then Return
                Return
            End If
            If AllowSelectionCore Then
                _drag = DragKind.SelectCells
                Capture = True
            End If
        End Sub

        ''' <summary>A click on a column heading (without dragging it): with AllowBigSelection the column is selected.</summary>
        Friend Overridable Sub HeaderClicked(col As Integer)
            If AllowBigSelection AndAlso AllowSelectionCore AndAlso RowList.Count > _fixedRows AndAlso SetCursor(_fixedRows, col, True) Then
                _rowSel = RowList.Count - 1
                Invalidate()
                OnSelChange(EventArgs.Empty)
            End If
        End Sub

        Friend Overridable ReadOnly Property AllowSelectionCore As Boolean
            Get
                Return True
            End Get
        End Property

        Friend Overridable ReadOnly Property AllowEditingCore As Boolean
            Get
                Return AllowEditing
            End Get
        End Property

        Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
            Dim row As Integer = RowAtY(e.Y), col As Integer = ColAtX(e.X)
            If row <> _mouseRow OrElse col <> _mouseCol Then
                If _mouseRow >= 0 AndAlso _mouseCol >= 0 Then OnMouseLeaveCell(New RowColEventArgs(_mouseRow, _mouseCol))
                _mouseRow = row
                _mouseCol = col
                If row >= 0 AndAlso col >= 0 Then OnMouseEnterCell(New RowColEventArgs(row, col))
                If _showErrors OrElse ShowCellLabels Then
                    If _errorTip Is Nothing Then _errorTip = New ToolTip()
                    Dim tip As String = If(row >= _fixedRows AndAlso col >= _fixedCols, CellErrorText(row, col), "")
                    If tip.Length = 0 AndAlso ShowCellLabels AndAlso row >= 0 AndAlso col >= 0 Then
                        ' Cell labels: the whole text of a cell too narrow to show it.
                        Dim txt As String = GetCellText(row, col)
                        If txt.Length > 0 AndAlso TextRenderer.MeasureText(txt, If(CellStyleFor(row, col).Font, Font)).Width > ShownColWidth(col) - 4 Then tip = txt
                    End If
                    _errorTip.SetToolTip(Me, If(tip.Length > 0, tip, Nothing))
                End If
            End If
            Select Case _drag
                Case DragKind.Resize
                    ColList(_dragIndex)._width = Math.Max(0, _dragWidth + e.X - _dragStart.X)
                    LayoutChanged()
                Case DragKind.SelectCells
                    If DragMode = DragModeEnum.Automatic AndAlso (row <> _row OrElse col <> _col) AndAlso row >= 0 Then
                        ' Automatic drag mode: dragging from a cell drags the selected text out.
                        _drag = DragKind.None
                        Capture = False
                        DoDragDrop(SelectionText(), DragDropEffects.Copy Or DragDropEffects.Move)
                        Return
                    End If
                    If row >= _fixedRows AndAlso col >= _fixedCols AndAlso (row <> _rowSel OrElse col <> _colSel) Then
                        _rowSel = row
                        _colSel = col
                        Invalidate()
                        OnSelChange(EventArgs.Empty)
                    End If
                Case DragKind.None
                    Cursor = If(ResizeColAt(e.Location) >= 0, Cursors.VSplit, Cursors.Default)
            End Select
            MyBase.OnMouseMove(e)
        End Sub

        Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
            Dim kind As DragKind = _drag
            _drag = DragKind.None
            Capture = False
            Select Case kind
                Case DragKind.Resize
                    OnAfterResizeColumn(New RowColEventArgs(-1, _dragIndex))
                Case DragKind.MoveCol
                    Dim target As Integer = ColAtX(e.X)
                    If Math.Abs(e.X - _dragStart.X) <= 3 Then
                        HeaderClicked(_dragIndex)
                    ElseIf target >= _fixedCols AndAlso target <> _dragIndex Then
                        Dim de As New DragRowColEventArgs(-1, _dragIndex, target)
                        OnBeforeDragColumn(de)
                        If Not de.Cancel Then
                            MoveCol(_dragIndex, de.Position)
                            OnAfterDragColumn(New DragRowColEventArgs(-1, _dragIndex, de.Position))
                        End If
                    End If
                Case DragKind.MoveRow
                    Dim target As Integer = RowAtY(e.Y)
                    If target >= _fixedRows AndAlso target <> _dragIndex AndAlso Math.Abs(e.Y - _dragStart.Y) > 3 Then
                        Dim de As New DragRowColEventArgs(_dragIndex, -1, target)
                        OnBeforeDragRow(de)
                        If Not de.Cancel Then
                            MoveRow(_dragIndex, de.Position)
                            OnAfterDragRow(New DragRowColEventArgs(_dragIndex, -1, de.Position))
                        End If
                    End If
            End Select
            MyBase.OnMouseUp(e)
        End Sub

        Protected Overrides Sub OnMouseLeave(e As EventArgs)
            If _mouseRow >= 0 AndAlso _mouseCol >= 0 Then OnMouseLeaveCell(New RowColEventArgs(_mouseRow, _mouseCol))
            _mouseRow = -1
            _mouseCol = -1
            MyBase.OnMouseLeave(e)
        End Sub

        Protected Overrides Sub OnDoubleClick(e As EventArgs)
            Dim pt As Point = PointToClient(MousePosition)
            Dim row As Integer = RowAtY(pt.Y), col As Integer = ColAtX(pt.X)
            If row >= _fixedRows AndAlso col >= _fixedCols AndAlso row = _row AndAlso col = _col AndAlso AllowEditingCore AndAlso Not IsEditing AndAlso EditOnMouse Then
                Dim cd As CellData = CellAt(row, col, False)
                If cd Is Nothing OrElse cd.Checked = CheckEnum.None Then
                    Dim list As String = ListForCell(col)
                    BeginEdit(row, col, Nothing, list.Length > 0 AndAlso list <> "...")
                End If
            End If
            MyBase.OnDoubleClick(e)
        End Sub

        Friend Overridable ReadOnly Property EditOnMouse As Boolean
            Get
                Return True
            End Get
        End Property

        Protected Overrides Sub OnMouseWheel(e As MouseEventArgs)
            If Not IsEditing OrElse TypeOf _editor IsNot ComboBox OrElse Not DirectCast(_editor, ComboBox).DroppedDown Then
                Dim steps As Integer = -e.Delta \ 120 * 3
                If steps <> 0 AndAlso _vs.Visible Then
                    If IsEditing Then FinishEdit(False)
                    Dim target As Integer = TopRowIndex
                    For i As Integer = 1 To Math.Abs(steps)
                        target = If(steps > 0, NextShownRow(target), PrevShownRow(target))
                    Next
                    TopRowIndex = target
                End If
            End If
            MyBase.OnMouseWheel(e)
        End Sub

        Protected Overrides Function IsInputKey(keyData As Keys) As Boolean
            Select Case keyData And Keys.KeyCode
                Case Keys.Up, Keys.Down, Keys.Left, Keys.Right, Keys.Home, Keys.End, Keys.PageUp, Keys.PageDown
                    Return True
                Case Keys.Tab
                    Return TabCells AndAlso (keyData And (Keys.Control Or Keys.Alt)) = 0
                Case Keys.Enter
                    Return True
            End Select
            Return MyBase.IsInputKey(keyData)
        End Function

        Friend Overridable ReadOnly Property TabCells As Boolean
            Get
                Return False
            End Get
        End Property

        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            If e.Handled OrElse RowList.Count = 0 OrElse ColList.Count = 0 Then Return
            Dim row As Integer = Math.Max(_row, _fixedRows), col As Integer = Math.Max(_col, _fixedCols)
            Dim shift As Boolean = e.Shift
            Select Case e.KeyCode
                Case Keys.Up : row = PrevShownRow(row)
                Case Keys.Down : row = NextShownRow(row)
                Case Keys.Left : col = PrevShownCol(col)
                Case Keys.Right : col = NextShownCol(col)
                Case Keys.Home : col = _fixedCols
                Case Keys.End : col = ColList.Count - 1
                Case Keys.PageUp
                    For i As Integer = 1 To Math.Max(1, LastVisibleRow() - TopRowIndex)
                        row = PrevShownRow(row)
                    Next
                Case Keys.PageDown
                    For i As Integer = 1 To Math.Max(1, LastVisibleRow() - TopRowIndex)
                        row = NextShownRow(row)
                    Next
                Case Keys.Tab
                    If Not TabCells Then Return
                    shift = False
                    If e.Shift Then
                        If col > _fixedCols Then col = PrevShownCol(col) Else row = PrevShownRow(row) : col = ColList.Count - 1
                    Else
                        If col < ColList.Count - 1 Then col = NextShownCol(col) Else row = NextShownRow(row) : col = _fixedCols
                    End If
                Case Keys.F2
                    If (EditOptions And EditFlags.NoF2Edit) = 0 AndAlso AllowEditingCore Then BeginEdit(row, col, Nothing, False)
                    e.Handled = True
                    Return
                Case Keys.Space
                    Dim cd As CellData = CellAt(row, col, False)
                    If cd IsNot Nothing AndAlso cd.Checked <> CheckEnum.None Then
                        ToggleCheck(row, col)
                        e.Handled = True
                    End If
                    Return
                Case Keys.Delete
                    ' With AllowDelete, Del removes the selected rows when whole rows are selected.
                    If AllowDelete AndAlso (SelectionModeRows OrElse ListBoxSelection) AndAlso _row >= _fixedRows Then
                        Dim doomed As New List(Of Row)
                        For i As Integer = _fixedRows To RowList.Count - 1
                            If If(ListBoxSelection, RowList(i).Selected OrElse i = _row, Selection.Contains(i, _fixedCols)) Then doomed.Add(RowList(i))
                        Next
                        For Each r As Row In doomed
                            If r._index >= 0 Then RemoveRowAt(r._index)
                        Next
                        e.Handled = True
                    End If
                    Return
                ' Outside an edit, Enter does nothing here, while C1FlexGrid by default moves the
                ' cursor to the next row (KeyActionEnter).
                Case Keys.Enter
                    Return
                Case Else
                    Return
            End Select
            e.Handled = True
            If row >= RowList.Count OrElse col >= ColList.Count Then Return
            If shift AndAlso AllowSelectionCore AndAlso Not ListBoxSelection Then
                _rowSel = row
                _colSel = col
                ScrollIntoView(row, col)
                Invalidate()
                OnSelChange(EventArgs.Empty)
            ElseIf SetCursor(row, col, True) Then
                If ListBoxSelection Then
                    For i As Integer = 0 To RowList.Count - 1
                        RowList(i).Selected = (i = row)
                    Next
                End If
                ScrollIntoView(row, col)
            End If
        End Sub

        Protected Overrides Sub OnKeyPress(e As KeyPressEventArgs)
            MyBase.OnKeyPress(e)
            If e.Handled OrElse IsEditing Then Return
            If Char.IsControl(e.KeyChar) OrElse e.KeyChar = " "c Then Return
            If _row >= _fixedRows AndAlso _col >= _fixedCols AndAlso AllowEditingCore Then
                Dim cd As CellData = CellAt(_row, _col, False)
                If cd IsNot Nothing AndAlso cd.Checked <> CheckEnum.None Then Return
                If BeginEdit(_row, _col, e.KeyChar.ToString(), False) Then e.Handled = True
            End If
        End Sub

        Protected Overrides Sub OnGotFocus(e As EventArgs)
            MyBase.OnGotFocus(e)
            Invalidate()
        End Sub

        Protected Overrides Sub OnLostFocus(e As EventArgs)
            MyBase.OnLostFocus(e)
            Invalidate()
        End Sub

        ''' <summary>Toggles a check box cell as an edit: BeforeEdit may cancel, AfterEdit follows.</summary>
        Private Sub ToggleCheck(row As Integer, col As Integer)
            If Not AllowEditingCore OrElse Not ColList(col)._allowEditing Then Return
            Dim be As New RowColEventArgs(row, col)
            OnBeforeEdit(be)
            If be.Cancel Then Return
            Dim cd As CellData = CellAt(row, col, True)
            Select Case cd.Checked
                Case CheckEnum.Checked : cd.Checked = CheckEnum.Unchecked
                Case CheckEnum.Unchecked, CheckEnum.Grayed : cd.Checked = CheckEnum.Checked
                Case CheckEnum.TSChecked : cd.Checked = CheckEnum.TSUnchecked
                Case CheckEnum.TSUnchecked, CheckEnum.TSGrayed : cd.Checked = CheckEnum.TSChecked
            End Select
            Invalidate()
            OnAfterEdit(New RowColEventArgs(row, col))
        End Sub
#End Region

#Region "Editing"
        Private _editor As Control
        Private _editorOwner As Control
        Private _editRow As Integer = -1
        Private _editCol As Integer = -1
        Private _editText As String = ""
        Private _finishing As Boolean
        Private _listItems As New List(Of String)
        Private _ellipsisButton As Button
        Private _gridComboList As String = ""

        ''' <summary>The editor control while a cell is edited, otherwise Nothing.</summary>
        Public ReadOnly Property Editor As Control
            Get
                Return _editor
            End Get
        End Property

        Friend ReadOnly Property IsEditing As Boolean
            Get
                Return _editor IsNot Nothing
            End Get
        End Property

        ''' <summary>
        ''' Drop-down list for the next edit: items separated by "|"; a leading "|" lets the user also
        ''' type; "..." gives a text box with a button that raises CellButtonClick; "" uses the column's list.
        ''' </summary>
        Friend Property GridComboList As String
            Get
                Return _gridComboList
            End Get
            Set(value As String)
                _gridComboList = If(value, "")
                Invalidate()
            End Set
        End Property

        Private Function ListForCell(col As Integer) As String
            If _gridComboList.Length > 0 Then Return _gridComboList
            If col >= 0 AndAlso col < ColList.Count Then Return ColList(col)._comboList
            Return ""
        End Function

        Private Shared Function ParseList(list As String) As List(Of String)
            Dim items As New List(Of String)
            Dim s As String = list
            If s.StartsWith("|") Then s = s.Substring(1)
            For Each it As String In s.Split("|"c)
                Dim t As String = it
                ' "#id;text" items show their text.
                If t.StartsWith("#") AndAlso t.Contains(";") Then t = t.Substring(t.IndexOf(";"c) + 1)
                items.Add(t)
            Next
            Return items
        End Function

        ''' <summary>Text in the editor while editing; otherwise the text of the last edit.</summary>
        Friend Property EditTextCore As String
            Get
                If _editor IsNot Nothing Then Return _editor.Text
                Return _editText
            End Get
            Set(value As String)
                If _editor IsNot Nothing Then
                    If TypeOf _editor Is ComboBox AndAlso DirectCast(_editor, ComboBox).DropDownStyle = ComboBoxStyle.DropDownList Then
                        Dim cb As ComboBox = DirectCast(_editor, ComboBox)
                        Dim i As Integer = cb.FindStringExact(value)
                        If i < 0 AndAlso value IsNot Nothing Then
                            cb.Items.Add(value)
                            i = cb.Items.Count - 1
                        End If
                        cb.SelectedIndex = i
                    Else
                        _editor.Text = value
                    End If
                End If
                _editText = If(value, "")
            End Set
        End Property

        ''' <summary>Item i of the active (or next) drop-down list.</summary>
        Friend Function ListItem(index As Integer) As String
            Dim items As List(Of String) = If(_editor IsNot Nothing, _listItems, ParseList(ListForCell(_col)))
            If index < 0 OrElse index >= items.Count Then Return ""
            Return items(index)
        End Function

        Friend Property ListIndex As Integer
            Get
                If TypeOf _editor Is ComboBox Then Return DirectCast(_editor, ComboBox).SelectedIndex
                Dim items As List(Of String) = If(_editor IsNot Nothing, _listItems, ParseList(ListForCell(_col)))
                Return items.IndexOf(If(_editor IsNot Nothing, _editor.Text, If(_row >= 0 AndAlso _col >= 0, GetCellText(_row, _col), "")))
            End Get
            Set(value As Integer)
                If TypeOf _editor Is ComboBox Then
                    DirectCast(_editor, ComboBox).SelectedIndex = value
                ElseIf _editor IsNot Nothing AndAlso value >= 0 AndAlso value < _listItems.Count Then
                    _editor.Text = _listItems(value)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Starts editing (row, col): BeforeEdit and StartEdit may cancel; the editor is made, SetupEditor
        ''' is raised, and the editor is shown with the cell's text (or the typed character).
        ''' </summary>
        Friend Function BeginEdit(row As Integer, col As Integer, initialText As String, dropDown As Boolean, Optional onlyWithList As Boolean = False) As Boolean
            If row < _fixedRows OrElse col < _fixedCols OrElse row >= RowList.Count OrElse col >= ColList.Count Then Return False
            If IsEditing Then
                If _editRow = row AndAlso _editCol = col Then Return True
                If Not FinishEdit(False) Then Return False
            End If
            If Not AllowEditingCore OrElse Not ColList(col)._allowEditing Then Return False
            If row <> _row OrElse col <> _col Then
                If Not SetCursor(row, col, True) Then Return False
            End If
            Dim be As New RowColEventArgs(row, col)
            OnBeforeEdit(be)
            If be.Cancel Then Return False
            If onlyWithList AndAlso ListForCell(col).Length = 0 AndAlso ColList(col)._editor Is Nothing Then Return False
            Dim se As New RowColEventArgs(row, col)
            OnStartEdit(se)
            If se.Cancel Then Return False
            ScrollIntoView(row, col)
            Dim list As String = ListForCell(col)
            Dim custom As Control = ColList(col)._editor
            Dim ed As Control
            _listItems = New List(Of String)
            If custom IsNot Nothing Then
                ed = custom
                _editorOwner = custom.Parent
            ElseIf list.Length > 0 AndAlso list <> "..." Then
                Dim cb As New ComboBox
                cb.DropDownStyle = If(list.StartsWith("|"), ComboBoxStyle.DropDown, ComboBoxStyle.DropDownList)
                _listItems = ParseList(list)
                cb.Items.AddRange(_listItems.Cast(Of Object)().ToArray())
                cb.IntegralHeight = True
                cb.MaxDropDownItems = 12
                ed = cb
                _editorOwner = Nothing
            Else
                Dim tb As New TextBox
                tb.BorderStyle = Windows.Forms.BorderStyle.None
                tb.Multiline = False
                ed = tb
                _editorOwner = Nothing
            End If
            _editRow = row
            _editCol = col
            _editor = ed
            Dim st As CellStyle = CellStyleFor(row, col)
            ed.Font = If(st.Font, Font)
            If custom Is Nothing Then
                Controls.Add(ed)
            Else
                ed.Parent = Me
            End If
            EditTextCore = If(initialText, GetCellText(row, col))
            If list = "..." AndAlso custom Is Nothing Then
                _ellipsisButton = New Button With {.Text = "...", .FlatStyle = FlatStyle.System, .TabStop = False}
                If CellButtonImage IsNot Nothing Then _ellipsisButton.Image = CellButtonImage : _ellipsisButton.Text = ""
                AddHandler _ellipsisButton.Click, AddressOf EllipsisClicked
                Controls.Add(_ellipsisButton)
            End If
            PositionEditor()
            AddHandler ed.KeyDown, AddressOf EditorKeyDown
            AddHandler ed.TextChanged, AddressOf EditorTextChanged
            AddHandler ed.Leave, AddressOf EditorLeave
            If TypeOf ed Is ComboBox Then
                AddHandler DirectCast(ed, ComboBox).DropDownClosed, AddressOf EditorDropDownClosed
                AddHandler DirectCast(ed, ComboBox).SelectionChangeCommitted, AddressOf EditorSelectionCommitted
            End If
            OnSetupEditor(New RowColEventArgs(row, col))
            If _editor Is Nothing Then Return False
            ed.Visible = True
            ed.BringToFront()
            ed.Focus()
            If TypeOf ed Is TextBox Then
                Dim tb As TextBox = DirectCast(ed, TextBox)
                If initialText IsNot Nothing Then tb.SelectionStart = tb.TextLength Else tb.SelectAll()
            ElseIf TypeOf ed Is ComboBox AndAlso dropDown Then
                DirectCast(ed, ComboBox).DroppedDown = True
            End If
            Invalidate()
            Return True
        End Function

        Private Sub PositionEditor()
            If _editor Is Nothing Then Return
            Dim rc As Rectangle = CellRect(_editRow, _editCol)
            If _ellipsisButton IsNot Nothing Then
                Dim br As Rectangle = ButtonRect(rc)
                _ellipsisButton.Bounds = br
                rc.Width -= br.Width + 1
            End If
            If TypeOf _editor Is TextBox Then
                Dim h As Integer = _editor.PreferredSize.Height
                _editor.SetBounds(rc.Left + 2, rc.Top + Math.Max(0, (rc.Height - h) \ 2), Math.Max(4, rc.Width - 4), Math.Min(h, rc.Height))
            Else
                _editor.SetBounds(rc.Left, rc.Top, Math.Max(4, rc.Width - 1), rc.Height)
            End If
        End Sub

        Private Sub EllipsisClicked(sender As Object, e As EventArgs)
            If _editor IsNot Nothing Then OnCellButtonClick(New RowColEventArgs(_editRow, _editCol))
        End Sub

        Private Sub EditorKeyDown(sender As Object, e As KeyEventArgs)
            Dim row As Integer = _editRow, col As Integer = _editCol
            Dim ke As New KeyEditEventArgs(row, col, e.KeyData)
            OnKeyDownEdit(ke)
            If ke.Handled OrElse ke.SuppressKeyPress Then
                e.Handled = True
                e.SuppressKeyPress = ke.SuppressKeyPress
                Return
            End If
            Dim cb As ComboBox = TryCast(sender, ComboBox)
            Select Case e.KeyCode
                Case Keys.Enter
                    If cb IsNot Nothing AndAlso cb.DroppedDown Then Return
                    e.SuppressKeyPress = True
                    If FinishEdit(False) Then
                        Focus()
                        If row + 1 < RowList.Count Then SetCursor(NextShownRow(row), col, True) : ScrollIntoView(_row, _col)
                    End If
                Case Keys.Escape
                    e.SuppressKeyPress = True
                    FinishEdit(True)
                    Focus()
                Case Keys.Tab
                    e.SuppressKeyPress = True
                    If FinishEdit(False) Then
                        Focus()
                        Dim nc As Integer = If(e.Shift, PrevShownCol(col), NextShownCol(col))
                        SetCursor(row, nc, True)
                    End If
                Case Keys.Up, Keys.Down
                    If cb IsNot Nothing Then Return
                    e.SuppressKeyPress = True
                    If FinishEdit(False) Then
                        Focus()
                        SetCursor(If(e.KeyCode = Keys.Up, PrevShownRow(row), NextShownRow(row)), col, True)
                        ScrollIntoView(_row, _col)
                    End If
                Case Keys.Left, Keys.Right
                    If (EditOptions And EditFlags.ExitOnLeftRightKeys) = 0 OrElse cb IsNot Nothing Then Return
                    Dim tb As TextBox = TryCast(sender, TextBox)
                    If tb Is Nothing Then Return
                    If (e.KeyCode = Keys.Left AndAlso tb.SelectionStart = 0) OrElse (e.KeyCode = Keys.Right AndAlso tb.SelectionStart >= tb.TextLength) Then
                        e.SuppressKeyPress = True
                        If FinishEdit(False) Then
                            Focus()
                            SetCursor(row, If(e.KeyCode = Keys.Left, PrevShownCol(col), NextShownCol(col)), True)
                        End If
                    End If
            End Select
        End Sub

        Private Sub EditorTextChanged(sender As Object, e As EventArgs)
            If _editor IsNot Nothing AndAlso Not _finishing Then OnChangeEdit(EventArgs.Empty)
        End Sub

        Private _committedByList As Boolean
        Private Sub EditorSelectionCommitted(sender As Object, e As EventArgs)
            _committedByList = True
        End Sub

        Private Sub EditorDropDownClosed(sender As Object, e As EventArgs)
            If _editor Is Nothing Then Return
            OnComboCloseUp(New RowColEventArgs(_editRow, _editCol))
            If _committedByList AndAlso _editor IsNot Nothing Then
                _committedByList = False
                ' A pick from the list ends the edit once the list has closed.
                BeginInvoke(New MethodInvoker(Sub()
                                                  If _editor IsNot Nothing AndAlso FinishEdit(False) Then Focus()
                                              End Sub))
            End If
        End Sub

        Private Sub EditorLeave(sender As Object, e As EventArgs)
            If _editor Is Nothing OrElse _finishing Then Return
            If _ellipsisButton IsNot Nothing AndAlso _ellipsisButton.Focused Then Return
            FinishEdit(False)
        End Sub

        ''' <summary>
        ''' Ends the edit. Committing raises ValidateEdit (which may cancel and keep the editor), stores
        ''' the text in the cell and raises AfterEdit. Returns False when validation kept the editor.
        ''' </summary>
        Friend Function FinishEdit(cancel As Boolean) As Boolean
            If _editor Is Nothing Then Return True
            If _finishing Then Return False
            _finishing = True
            Dim row As Integer = _editRow, col As Integer = _editCol
            Try
                _editText = _editor.Text
                If Not cancel Then
                    Dim ve As New ValidateEditEventArgs(row, col)
                    OnValidateEdit(ve)
                    If ve.Cancel Then
                        If _editor IsNot Nothing Then _editor.Focus()
                        Return False
                    End If
                    If _editor IsNot Nothing Then _editText = _editor.Text
                End If
                RemoveEditor()
                If Not cancel AndAlso row < RowList.Count AndAlso col < ColList.Count Then
                    ' The editor's text is always stored as a String here, while C1FlexGrid
                    ' converts the edited text to the column's DataType when one is set.
                    CellAt(row, col, True).Value = _editText
                    Invalidate()
                    OnAfterEdit(New RowColEventArgs(row, col))
                End If
                Return True
            Finally
                _finishing = False
            End Try
        End Function

        Private Sub RemoveEditor()
            Dim ed As Control = _editor
            If ed Is Nothing Then Return
            _editor = Nothing
            RemoveHandler ed.KeyDown, AddressOf EditorKeyDown
            RemoveHandler ed.TextChanged, AddressOf EditorTextChanged
            RemoveHandler ed.Leave, AddressOf EditorLeave
            If TypeOf ed Is ComboBox Then
                RemoveHandler DirectCast(ed, ComboBox).DropDownClosed, AddressOf EditorDropDownClosed
                RemoveHandler DirectCast(ed, ComboBox).SelectionChangeCommitted, AddressOf EditorSelectionCommitted
            End If
            Dim hadFocus As Boolean = ed.ContainsFocus
            ed.Visible = False
            If ed Is ColList.ElementAtOrDefault(_editCol)?._editor Then
                ' A control of the form goes back where it came from, hidden.
                ed.Parent = _editorOwner
            Else
                Controls.Remove(ed)
                ed.Dispose()
            End If
            If _ellipsisButton IsNot Nothing Then
                Controls.Remove(_ellipsisButton)
                _ellipsisButton.Dispose()
                _ellipsisButton = Nothing
            End If
            _editorOwner = Nothing
            _editRow = -1
            _editCol = -1
            If hadFocus Then Focus()
            Invalidate()
        End Sub
#End Region

#Region "Excel export"
        ''' <summary>
        ''' Writes the cells (with VisibleOnly, only shown rows and columns) to a sheet of an Excel
        ''' workbook through NPOI. If the file exists its sheets are kept and the sheet is added
        ''' (or replaced); ".xlsx" gives an Office Open XML workbook, anything else an .xls one.
        ''' </summary>
        Public Sub SaveExcel(fileName As String, sheetName As String, flags As FileFlags)
            If IsEditing Then FinishEdit(False)
            Dim xlsx As Boolean = fileName.EndsWith(".xlsx", StringComparison.OrdinalIgnoreCase)
            Dim wb As NPOI.SS.UserModel.IWorkbook = Nothing
            If IO.File.Exists(fileName) AndAlso New IO.FileInfo(fileName).Length > 0 Then
                Try
                    Using fs As New IO.FileStream(fileName, IO.FileMode.Open, IO.FileAccess.Read)
                        wb = NPOI.SS.UserModel.WorkbookFactory.Create(fs)
                    End Using
                Catch ex As Exception
                    wb = Nothing
                End Try
            End If
            If wb Is Nothing Then
                If xlsx Then wb = New NPOI.XSSF.UserModel.XSSFWorkbook() Else wb = New NPOI.HSSF.UserModel.HSSFWorkbook()
            End If
            Dim name As String = NPOI.SS.Util.WorkbookUtil.CreateSafeSheetName(If(String.IsNullOrEmpty(sheetName), "Sheet" & (wb.NumberOfSheets + 1), sheetName))
            Dim existing As Integer = wb.GetSheetIndex(name)
            If existing >= 0 Then wb.RemoveSheetAt(existing)
            Dim sheet As NPOI.SS.UserModel.ISheet = wb.CreateSheet(name)
            ' Of the flags, only VisibleOnly is read, so fixed rows and columns are always written
            ' to the sheet, while C1FlexGrid leaves them out unless IncludeFixedCells is set.
            Dim visibleOnly As Boolean = (flags And FileFlags.VisibleOnly) <> 0
            Dim xr As Integer = 0
            For r As Integer = 0 To RowList.Count - 1
                If visibleOnly AndAlso Not RowShown(r) Then Continue For
                Dim xrow As NPOI.SS.UserModel.IRow = sheet.CreateRow(xr)
                Dim xc As Integer = 0
                For c As Integer = 0 To ColList.Count - 1
                    If visibleOnly AndAlso Not ColShown(c) Then Continue For
                    Dim v As Object = GetCellValue(r, c)
                    If v IsNot Nothing AndAlso Not TypeOf v Is DBNull Then
                        Dim cell As NPOI.SS.UserModel.ICell = xrow.CreateCell(xc)
                        If TypeOf v Is Boolean Then
                            cell.SetCellValue(CBool(v))
                        ElseIf TypeOf v Is Double OrElse TypeOf v Is Single OrElse TypeOf v Is Integer OrElse TypeOf v Is Long OrElse TypeOf v Is Short OrElse TypeOf v Is Decimal Then
                            cell.SetCellValue(Convert.ToDouble(v))
                        ElseIf TypeOf v Is Date Then
                            cell.SetCellValue(CDate(v).ToString())
                        Else
                            cell.SetCellValue(Convert.ToString(v))
                        End If
                    End If
                    If xr = 0 Then sheet.SetColumnWidth(xc, Math.Min(255 * 256, Math.Max(1, ColWidthOf(c)) * 256 \ 7))
                    xc += 1
                Next
                xr += 1
            Next
            Using fs As New IO.FileStream(fileName, IO.FileMode.Create, IO.FileAccess.Write)
                wb.Write(fs)
            End Using
        End Sub
#End Region

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing AndAlso _editor IsNot Nothing Then RemoveEditor()
            MyBase.Dispose(disposing)
        End Sub

    End Class

End Namespace
