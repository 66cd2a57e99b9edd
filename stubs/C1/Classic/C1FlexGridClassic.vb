' Stand-in for C1FlexGridClassic of ComponentOne FlexGrid Classic (C1.Win.C1FlexGrid.Classic): the
' VB6-style grid (TextMatrix, Cell, Rows, Cols, Row, Col, ColWidth, RowData, outline rows ...) over
' the C1FlexGridBase engine. The program calls several indexed properties both as properties and as
' accessor methods (TextMatrix(r, c) = x and set_TextMatrix(r, c, x)). VB does not let one class
' declare both, so the properties live in C1FlexGridClassicBase and C1FlexGridClassic adds the
' accessor methods, which reach the same cells.
Imports System.Drawing
Imports System.Windows.Forms
Imports C1.Win.C1FlexGrid

Namespace C1.Win.C1FlexGrid.Classic

    ''' <summary>The VB6-style properties of C1FlexGridClassic (see the top of this file).</summary>
    Public Class C1FlexGridClassicBase
        Inherits C1.Win.C1FlexGrid.C1FlexGrid

        Private Const Current As Integer = Integer.MinValue
        Private ReadOnly _columns As ColumnCollection

        Public Sub New()
            _columns = New ColumnCollection(Me)
            ' Like the VB6 grid, the Classic grid is read-only until Editable is set.
            AllowEditing = False
        End Sub

#Region "Size and cursor"
        Public Shadows Property Rows As Integer
            Get
                Return RowCount
            End Get
            Set(value As Integer)
                SetRowCount(value)
            End Set
        End Property

        Public Shadows Property Cols As Integer
            Get
                Return ColCount
            End Get
            Set(value As Integer)
                SetColCount(value)
            End Set
        End Property

        Public Property FixedRows As Integer
            Get
                Return FixedRowCount
            End Get
            Set(value As Integer)
                FixedRowCount = value
            End Set
        End Property

        Public Property FixedCols As Integer
            Get
                Return FixedColCount
            End Get
            Set(value As Integer)
                FixedColCount = value
            End Set
        End Property

        ''' <summary>Rows under the fixed ones that do not scroll; TopRow never goes above them.</summary>
        Private _frozenRows As Integer
        Public Property FrozenRows As Integer
            Get
                Return _frozenRows
            End Get
            Set(value As Integer)
                _frozenRows = Math.Max(0, value)
                If TopRowIndex < FixedRowCount + _frozenRows Then TopRowIndex = FixedRowCount + _frozenRows
            End Set
        End Property

        Public Property Row As Integer
            Get
                Return CursorRow
            End Get
            Set(value As Integer)
                CursorRow = value
            End Set
        End Property

        Public Property Col As Integer
            Get
                Return CursorCol
            End Get
            Set(value As Integer)
                CursorCol = value
            End Set
        End Property

        Public Property RowSel As Integer
            Get
                Return SelRow
            End Get
            Set(value As Integer)
                SelRow = value
            End Set
        End Property

        Public Property ColSel As Integer
            Get
                Return SelCol
            End Get
            Set(value As Integer)
                SelCol = value
            End Set
        End Property

        Public Property TopRow As Integer
            Get
                Return TopRowIndex
            End Get
            Set(value As Integer)
                TopRowIndex = Math.Max(value, FixedRowCount + _frozenRows)
            End Set
        End Property

        Public ReadOnly Property BottomRow As Integer
            Get
                Return Math.Max(TopRowIndex, LastVisibleRow())
            End Get
        End Property

        Public Property LeftCol As Integer
            Get
                Return LeftColIndex
            End Get
            Set(value As Integer)
                LeftColIndex = value
            End Set
        End Property

        ''' <summary>True when some part of the row is on screen.</summary>
        Public ReadOnly Property RowIsVisible(row As Integer) As Boolean
            Get
                If Not RowShown(row) Then Return False
                If row < FixedRowCount Then Return True
                Return row >= TopRowIndex AndAlso row <= LastVisibleRow()
            End Get
        End Property

        ''' <summary>Scrolls so that the cell is on screen.</summary>
        Public Sub ShowCell(row As Integer, col As Integer)
            ScrollIntoView(row, col)
        End Sub

        Public ReadOnly Property ColumnCollection As ColumnCollection
            Get
                Return _columns
            End Get
        End Property

        ''' <summary>Adds a row (at the end, or before index) and returns it; tabs in item spread its text over the columns from 0.</summary>
        Public Function AddItem(item As String, Optional index As Integer = -1) As Row
            Dim r As Row = InsertRowAt(If(index < 0, RowCount, index))
            Dim parts() As String = If(item, "").Split(ChrW(9))
            For c As Integer = 0 To Math.Min(parts.Length, ColCount) - 1
                If parts(c).Length > 0 OrElse parts.Length > 1 Then r.GetCell(ColList(c), True).Value = parts(c)
            Next
            Invalidate()
            Return r
        End Function

        Public Sub RemoveItem(index As Integer)
            RemoveRowAt(index)
        End Sub

        ''' <summary>Move-to target for row r (setting moves the row there).</summary>
        Public Property RowPosition(row As Integer) As Integer
            Get
                Return row
            End Get
            Set(value As Integer)
                MoveRow(row, value)
            End Set
        End Property

        Public Property ColPosition(col As Integer) As Integer
            Get
                Return col
            End Get
            Set(value As Integer)
                MoveCol(col, value)
            End Set
        End Property
#End Region

#Region "Cells"
        ''' <summary>Text of the current cell (Row, Col); a cursor outside the grid reads "" and sets nothing.</summary>
        Public Overrides Property Text As String
            Get
                Return GetCellText(Row, Col)
            End Get
            Set(value As String)
                If Row >= 0 AndAlso Col >= 0 AndAlso Row < RowCount AndAlso Col < ColCount Then SetCellValue(Row, Col, value)
            End Set
        End Property

        Public Property TextMatrix(row As Integer, col As Integer) As String
            Get
                Return GetCellText(row, col)
            End Get
            Set(value As String)
                SetCellValue(row, col, value)
            End Set
        End Property

        Public Property RowData(row As Integer) As Object
            Get
                Return RowList(row).UserData
            End Get
            Set(value As Object)
                RowList(row).UserData = value
            End Set
        End Property

        Public Property ColData(col As Integer) As Object
            Get
                Return ColList(col).UserData
            End Get
            Set(value As Object)
                ColList(col).UserData = value
            End Set
        End Property

        ''' <summary>Width in pixels; -1 gives the default. Col -1 sets every column.</summary>
        Public Property ColWidth(col As Integer) As Integer
            Get
                If col < 0 Then Return DefaultColWidth
                Return ColWidthOf(col)
            End Get
            Set(value As Integer)
                If col < 0 Then
                    DefaultColWidth = value
                    For Each c As Column In ColList
                        c._width = -1
                    Next
                Else
                    ColList(col)._width = value
                End If
                LayoutChanged()
            End Set
        End Property

        ''' <summary>Height in pixels; -1 gives the default. Row -1 sets every row.</summary>
        Public Property RowHeight(row As Integer) As Integer
            Get
                If row < 0 Then Return DefaultRowHeight
                Return RowHeightOf(row)
            End Get
            Set(value As Integer)
                If row < 0 Then
                    DefaultRowHeight = value
                    For Each r As Row In RowList
                        r.Height = -1
                    Next
                Else
                    RowList(row).Height = value
                End If
                LayoutChanged()
            End Set
        End Property

        Public Property RowHeightMin As Integer
            Get
                Return MinRowHeight
            End Get
            Set(value As Integer)
                MinRowHeight = value
                LayoutChanged()
            End Set
        End Property

        Public Property RowHeightMax As Integer
            Get
                Return MaxRowHeight
            End Get
            Set(value As Integer)
                MaxRowHeight = value
                LayoutChanged()
            End Set
        End Property

        Public Property RowHidden(row As Integer) As Boolean
            Get
                Return Not RowList(row).Visible
            End Get
            Set(value As Boolean)
                RowList(row).Visible = Not value
                StructureChanged()
            End Set
        End Property

        Public Property ColHidden(col As Integer) As Boolean
            Get
                Return Not ColList(col)._visible
            End Get
            Set(value As Boolean)
                ColList(col)._visible = Not value
                LayoutChanged()
            End Set
        End Property

        Public Property ColAlignment(col As Integer) As AlignmentSettings
            Get
                Return ToAlignment(ColList(col).TextAlign)
            End Get
            Set(value As AlignmentSettings)
                ColList(col).TextAlign = FromAlignment(value)
                Invalidate()
            End Set
        End Property

        ''' <summary>Alignment of the column's cells in the fixed rows.</summary>
        Public Property FixedAlignment(col As Integer) As AlignmentSettings
            Get
                Return ToAlignment(ColList(col).TextAlignFixed)
            End Get
            Set(value As AlignmentSettings)
                ColList(col).TextAlignFixed = FromAlignment(value)
                Invalidate()
            End Set
        End Property

        Public Property ColComboList(col As Integer) As String
            Get
                Return ColList(col).ComboList
            End Get
            Set(value As String)
                ColList(col).ComboList = value
            End Set
        End Property

        Public Property MergeCells As MergeSettings
            Get
                Select Case AllowMerging
                    Case AllowMergingEnum.Free : Return MergeSettings.flexMergeFree
                    Case AllowMergingEnum.FixedOnly : Return MergeSettings.flexMergeFixedOnly
                    Case AllowMergingEnum.Spill : Return MergeSettings.flexMergeSpill
                    Case AllowMergingEnum.Outline : Return MergeSettings.flexMergeOutline
                End Select
                Return CType(0, MergeSettings)
            End Get
            Set(value As MergeSettings)
                Select Case value
                    Case MergeSettings.flexMergeFree : AllowMerging = AllowMergingEnum.Free
                    Case MergeSettings.flexMergeFixedOnly : AllowMerging = AllowMergingEnum.FixedOnly
                    Case MergeSettings.flexMergeSpill : AllowMerging = AllowMergingEnum.Spill
                    Case MergeSettings.flexMergeOutline : AllowMerging = AllowMergingEnum.Outline
                    ' The restricted merge modes (flexMergeRestrictRows, flexMergeRestrictColumns
                    ' and flexMergeRestrictAll) land here in this stub and turn merging off,
                    ' whereas C1FlexGridClassic merges under them.
                    Case Else : AllowMerging = AllowMergingEnum.None
                End Select
                Invalidate()
            End Set
        End Property

        ''' <summary>Lets equal neighbouring cells of the column merge (with MergeCells on).</summary>
        Public Property MergeCol(col As Integer) As Boolean
            Get
                Return ColList(col).AllowMerging
            End Get
            Set(value As Boolean)
                ColList(col).AllowMerging = value
                Invalidate()
            End Set
        End Property

        Public Property MergeRow(row As Integer) As Boolean
            Get
                Return RowList(row).AllowMerging
            End Get
            Set(value As Boolean)
                RowList(row).AllowMerging = value
                Invalidate()
            End Set
        End Property

        ''' <summary>
        ''' One property of a cell or, with row2/col2, of a block (writing sets every cell; text with
        ''' tabs or line breaks is spread over the block). Row and col default to the cursor cell.
        ''' </summary>
        Public Property Cell(setting As CellPropertySettings, Optional row1 As Integer = Current, Optional col1 As Integer = Current, Optional row2 As Integer = Current, Optional col2 As Integer = Current) As Object
            Get
                If row1 = Current Then row1 = CursorRow
                If col1 = Current Then col1 = CursorCol
                Return GetCellProperty(setting, row1, col1)
            End Get
            Set(value As Object)
                If row1 = Current Then row1 = CursorRow
                If col1 = Current Then col1 = CursorCol
                If row2 = Current Then row2 = row1
                If col2 = Current Then col2 = col1
                Dim rTop As Integer = Math.Min(row1, row2), rBottom As Integer = Math.Max(row1, row2)
                Dim cLeft As Integer = Math.Min(col1, col2), cRight As Integer = Math.Max(col1, col2)
                If setting = CellPropertySettings.flexcpText AndAlso (rTop <> rBottom OrElse cLeft <> cRight) Then
                    Dim s As String = Convert.ToString(value)
                    If s.Contains(vbTab) OrElse s.Contains(vbCr) Then
                        PasteText(s, rTop, cLeft, rBottom, cRight)
                        Return
                    End If
                End If
                For r As Integer = rTop To rBottom
                    For c As Integer = cLeft To cRight
                        SetCellProperty(setting, r, c, value)
                    Next
                Next
                Invalidate()
            End Set
        End Property

        Private Function GetCellProperty(setting As CellPropertySettings, row As Integer, col As Integer) As Object
            Dim cd As CellData = CellAt(row, col, False)
            Select Case setting
                Case CellPropertySettings.flexcpText
                    Return GetCellText(row, col)
                Case CellPropertySettings.flexcpValue
                    Dim d As Double
                    If Double.TryParse(GetCellText(row, col), d) Then Return d
                    Return Val(GetCellText(row, col))
                Case CellPropertySettings.flexcpData
                    Return If(cd Is Nothing, Nothing, cd.Data)
                Case CellPropertySettings.flexcpTag
                    Return If(cd Is Nothing, Nothing, cd.Tag)
                Case CellPropertySettings.flexcpChecked
                    Return CType(If(cd Is Nothing, CheckEnum.None, cd.Checked), CellCheckedSettings)
                Case CellPropertySettings.flexcpAlignment
                    Return ToAlignment(CellStyleFor(row, col).TextAlign)
                Case CellPropertySettings.flexcpBackColor
                    Return CellStyleFor(row, col).BackColor
                Case CellPropertySettings.flexcpForeColor
                    Return CellStyleFor(row, col).ForeColor
                Case CellPropertySettings.flexcpFont, CellPropertySettings.flexcpFontObject
                    Return CellStyleFor(row, col).Font
                Case CellPropertySettings.flexcpFontBold
                    Return CellStyleFor(row, col).Font.Bold
                Case CellPropertySettings.flexcpPicture
                    Return If(cd Is Nothing, Nothing, cd.Picture)
                Case CellPropertySettings.flexcpPictureAlignment
                    ' Only flexPicAlignCenterCenter is told apart in this stub: every other
                    ' picture alignment reads as flexPicAlignLeftCenter and is stored as
                    ' LeftCenter when set. C1FlexGridClassic keeps each of its picture alignments.
                    Return If(CellStyleFor(row, col).ImageAlign = ImageAlignEnum.CenterCenter, PictureAlignmentSettings.flexPicAlignCenterCenter, PictureAlignmentSettings.flexPicAlignLeftCenter)
                Case CellPropertySettings.flexcpLeft
                    Return CellRect(row, col).Left
                Case CellPropertySettings.flexcpTop
                    Return CellRect(row, col).Top
                Case CellPropertySettings.flexcpWidth
                    Return CellRect(row, col).Width
                Case CellPropertySettings.flexcpHeight
                    Return CellRect(row, col).Height
                Case CellPropertySettings.flexcpRight
                    Return CellRect(row, col).Right
            End Select
            ' Settings not handled above, such as flexcpTextDisplay or flexcpFontItalic, read as
            ' Nothing in this stub and are ignored when set, unlike C1FlexGridClassic, which
            ' supports them.
            Return Nothing
        End Function

        Private Sub SetCellProperty(setting As CellPropertySettings, row As Integer, col As Integer, value As Object)
            Select Case setting
                Case CellPropertySettings.flexcpLeft, CellPropertySettings.flexcpTop, CellPropertySettings.flexcpWidth, CellPropertySettings.flexcpHeight, CellPropertySettings.flexcpRight
                    Throw New NotSupportedException("The position of a cell is read-only.")
            End Select
            Dim cd As CellData = CellAt(row, col, True)
            Select Case setting
                Case CellPropertySettings.flexcpText, CellPropertySettings.flexcpValue
                    cd.Value = If(value Is Nothing, Nothing, Convert.ToString(value))
                Case CellPropertySettings.flexcpData
                    cd.Data = value
                Case CellPropertySettings.flexcpTag
                    cd.Tag = value
                Case CellPropertySettings.flexcpChecked
                    cd.Checked = CType(CInt(value), CheckEnum)
                Case CellPropertySettings.flexcpAlignment
                    cd.Align = FromAlignment(CType(CInt(value), AlignmentSettings))
                Case CellPropertySettings.flexcpBackColor
                    cd.BackColor = ToColor(value)
                Case CellPropertySettings.flexcpForeColor
                    cd.ForeColor = ToColor(value)
                Case CellPropertySettings.flexcpFont, CellPropertySettings.flexcpFontObject
                    cd.Font = TryCast(value, Font)
                Case CellPropertySettings.flexcpFontBold
                    Dim f As Font = If(cd.Font, Font)
                    Dim style As FontStyle = If(CBool(value), f.Style Or FontStyle.Bold, f.Style And Not FontStyle.Bold)
                    cd.Font = New Font(f, style)
                Case CellPropertySettings.flexcpPicture
                    cd.Picture = TryCast(value, Image)
                Case CellPropertySettings.flexcpPictureAlignment
                    cd.PictureAlign = If(CInt(value) = PictureAlignmentSettings.flexPicAlignCenterCenter, ImageAlignEnum.CenterCenter, ImageAlignEnum.LeftCenter)
            End Select
        End Sub

        Private Shared Function ToColor(value As Object) As Color
            If TypeOf value Is Color Then Return DirectCast(value, Color)
            If value Is Nothing Then Return Color.Empty
            Return ColorTranslator.FromOle(CInt(value))
        End Function

        Private Shared Function FromAlignment(a As AlignmentSettings) As TextAlignEnum?
            If a = AlignmentSettings.flexAlignGeneral OrElse a < 0 OrElse a > AlignmentSettings.flexAlignGeneral Then Return Nothing
            Return CType(CInt(a), TextAlignEnum)
        End Function

        Private Shared Function ToAlignment(a As TextAlignEnum?) As AlignmentSettings
            If Not a.HasValue Then Return AlignmentSettings.flexAlignGeneral
            Return CType(CInt(a.Value), AlignmentSettings)
        End Function

        ''' <summary>Check box state of the cursor cell.</summary>
        Public Property CellChecked As CellCheckedSettings
            Get
                Return CType(GetCellCheck(CursorRow, CursorCol), CellCheckedSettings)
            End Get
            Set(value As CellCheckedSettings)
                SetCellCheck(CursorRow, CursorCol, CType(CInt(value), CheckEnum))
            End Set
        End Property

        ''' <summary>Back colour of the cursor cell; setting colours every selected cell.</summary>
        Public Property CellBackColor As Color
            Get
                Return CellStyleFor(CursorRow, CursorCol).BackColor
            End Get
            Set(value As Color)
                Dim s As CellRange = Selection
                For r As Integer = s.TopRow To s.BottomRow
                    For c As Integer = s.LeftCol To s.RightCol
                        CellAt(r, c, True).BackColor = value
                    Next
                Next
                Invalidate()
            End Set
        End Property

        ''' <summary>Picture alignment of the cursor cell.</summary>
        Public Property CellPictureAlignment As PictureAlignmentSettings
            Get
                Return CType(Cell(CellPropertySettings.flexcpPictureAlignment), PictureAlignmentSettings)
            End Get
            Set(value As PictureAlignmentSettings)
                Cell(CellPropertySettings.flexcpPictureAlignment) = value
            End Set
        End Property

        Public Property CellButtonPicture As Image
            Get
                Return CellButtonImage
            End Get
            Set(value As Image)
                CellButtonImage = value
            End Set
        End Property

        ''' <summary>Text of the selection, tab between cells and CR between rows; setting fills the selection from such text.</summary>
        Public Property Clip As String
            Get
                Return SelectionText()
            End Get
            Set(value As String)
                Dim s As CellRange = Selection
                PasteText(value, s.TopRow, s.LeftCol, s.BottomRow, s.RightCol)
            End Set
        End Property

        Private Sub PasteText(text As String, rTop As Integer, cLeft As Integer, rBottom As Integer, cRight As Integer)
            Dim lines() As String = If(text, "").Replace(vbCrLf, vbCr).Replace(vbLf, vbCr).Split(ChrW(13))
            For i As Integer = 0 To lines.Length - 1
                Dim r As Integer = rTop + i
                If r > rBottom OrElse r >= RowCount Then Exit For
                Dim parts() As String = lines(i).Split(ChrW(9))
                For j As Integer = 0 To parts.Length - 1
                    Dim c As Integer = cLeft + j
                    If c > cRight OrElse c >= ColCount Then Exit For
                    CellAt(r, c, True).Value = parts(j)
                Next
            Next
            Invalidate()
        End Sub

        ''' <summary>Clears text (or everything) in the scrollable cells, the selection, or the whole grid.</summary>
        Public Overloads Sub Clear(where As ClearWhereSettings, what As ClearWhatSettings)
            ' In this stub any ClearWhatSettings other than flexClearText clears everything, so
            ' flexClearFormatting removes text too. flexClearMovable also falls to the whole-grid
            ' branch below. C1FlexGridClassic clears only the part and the area asked for.
            Dim flags As ClearFlags = If(what = ClearWhatSettings.flexClearText, ClearFlags.Content, ClearFlags.All)
            Select Case where
                Case ClearWhereSettings.flexClearScrollable
                    ClearRange(FixedRowCount, FixedColCount, RowCount - 1, ColCount - 1, flags)
                Case ClearWhereSettings.flexClearSelection
                    Dim s As CellRange = Selection
                    ClearRange(s.TopRow, s.LeftCol, s.BottomRow, s.RightCol, flags)
                Case Else
                    ClearRange(0, 0, RowCount - 1, ColCount - 1, flags)
            End Select
        End Sub

        ''' <summary>Orders the scrollable rows by the cursor column.</summary>
        Public WriteOnly Property Sort As SortSettings
            Set(value As SortSettings)
                ' Only flexSortStringNoCaseAscending does anything in this stub, and it sorts by
                ' the cursor column alone. Every other SortSettings value is ignored here, whereas
                ' C1FlexGridClassic also carries out its generic, numeric, string and descending
                ' sorts.
                If value = SortSettings.flexSortStringNoCaseAscending Then SortRows(CursorCol, False, True)
            End Set
        End Property
#End Region

#Region "Outline"
        Public Property IsSubtotal(row As Integer) As Boolean
            Get
                Return RowList(row).IsNode
            End Get
            Set(value As Boolean)
                SetNode(row, value)
            End Set
        End Property

        Public Property RowOutlineLevel(row As Integer) As Integer
            Get
                Return RowList(row).Level
            End Get
            Set(value As Integer)
                SetLevel(row, value)
            End Set
        End Property

        ''' <summary>True while the node row hides the rows under it.</summary>
        Public Property IsCollapsed(row As Integer) As Boolean
            Get
                Return RowList(row).Collapsed
            End Get
            Set(value As Boolean)
                SetCollapsed(row, value)
            End Set
        End Property

        ''' <summary>Collapses every node of the given outline level or deeper and expands the others.</summary>
        Public Sub Outline(level As Integer)
            BeginUpdate()
            Try
                For i As Integer = 0 To RowCount - 1
                    If RowList(i).IsNode Then SetCollapsed(i, RowList(i).Level >= level)
                Next
            Finally
                EndUpdate()
            End Try
        End Sub

        Public ReadOnly Property Nodes As Node()
            Get
                Return NodeRows()
            End Get
        End Property

        Private _outlineBar As OutlineBarSettings
        Public Property OutlineBar As OutlineBarSettings
            Get
                Return _outlineBar
            End Get
            Set(value As OutlineBarSettings)
                _outlineBar = value
                Invalidate()
            End Set
        End Property

        Friend Overrides ReadOnly Property OutlineBarVisible As Boolean
            Get
                Return _outlineBar <> OutlineBarSettings.flexOutlineBarNone
            End Get
        End Property

        Public Property OutlineCol As Integer
            Get
                Return TreeColumn
            End Get
            Set(value As Integer)
                TreeColumn = value
                Invalidate()
            End Set
        End Property
#End Region

#Region "Selection"
        ''' <summary>Whether a row is selected (list-box selection mode).</summary>
        Public Property IsSelected(row As Integer) As Boolean
            Get
                If ListBoxSelection Then Return RowList(row).Selected
                Return CellSelected(row, Math.Max(FixedColCount, If(SelectionModeRows, FixedColCount, CursorCol)))
            End Get
            Set(value As Boolean)
                RowList(row).Selected = value
                Invalidate()
            End Set
        End Property

        Private _selectionMode As SelModeSettings
        Public Property SelectionMode As SelModeSettings
            Get
                Return _selectionMode
            End Get
            Set(value As SelModeSettings)
                _selectionMode = value
                ' flexSelectionByColumn sets neither flag in this stub, so it selects like
                ' flexSelectionFree. C1FlexGridClassic selects whole columns in that mode.
                SelectionModeRows = (value = SelModeSettings.flexSelectionByRow)
                ListBoxSelection = (value = SelModeSettings.flexSelectionListBox)
                Invalidate()
            End Set
        End Property

        Private _allowSelection As Boolean = True
        Public Property AllowSelection As Boolean
            Get
                Return _allowSelection
            End Get
            Set(value As Boolean)
                _allowSelection = value
                Invalidate()
            End Set
        End Property

        Friend Overrides ReadOnly Property AllowSelectionCore As Boolean
            Get
                Return _allowSelection
            End Get
        End Property

        Public Property AllowUserResizing As AllowUserResizeSettings
            Get
                Return If(AllowResizing = AllowResizingEnum.None, AllowUserResizeSettings.flexResizeNone, AllowUserResizeSettings.flexResizeBoth)
            End Get
            Set(value As AllowUserResizeSettings)
                ' In this stub any value other than flexResizeNone turns on both column and row
                ' resizing, and the getter then reads flexResizeBoth. C1FlexGridClassic keeps
                ' flexResizeColumns and flexResizeRows apart.
                AllowResizing = If(value = AllowUserResizeSettings.flexResizeNone, AllowResizingEnum.None, AllowResizingEnum.Both)
            End Set
        End Property

        Public Property ExplorerBar As ExplorerBarSettings

        Friend Overrides Sub HeaderClicked(col As Integer)
            ' Only flexExSortShow sorts on a header click in this stub. The other sorting modes,
            ' such as flexExSort and flexExSortAndMove, pass the click on to the base grid,
            ' whereas C1FlexGridClassic sorts for those as well.
            If ExplorerBar = ExplorerBarSettings.flexExSortShow AndAlso col >= 0 Then
                _sortDescending = (col = _sortCol) AndAlso Not _sortDescending
                _sortCol = col
                SortRows(col, _sortDescending, True)
            Else
                MyBase.HeaderClicked(col)
            End If
        End Sub
        Private _sortCol As Integer = -1
        Private _sortDescending As Boolean

        Public Property TabBehavior As TabBehaviorSettings

        Friend Overrides ReadOnly Property TabCells As Boolean
            Get
                Return TabBehavior = TabBehaviorSettings.flexTabCells
            End Get
        End Property
#End Region

#Region "Display"
        Public Property GridLines As GridStyleSettings
            Get
                Return CType(GridLinesMode, GridStyleSettings)
            End Get
            Set(value As GridStyleSettings)
                GridLinesMode = value
                Invalidate()
            End Set
        End Property

        Public Property GridLinesFixed As GridStyleSettings
            Get
                Return CType(GridLinesFixedMode, GridStyleSettings)
            End Get
            Set(value As GridStyleSettings)
                GridLinesFixedMode = value
                Invalidate()
            End Set
        End Property

        Public Property TextStyle As TextStyleSettings
            Get
                Return If(TextInset, TextStyleSettings.flexTextInsetLight, TextStyleSettings.flexTextFlat)
            End Get
            Set(value As TextStyleSettings)
                ' Only flexTextInsetLight is kept in this stub. flexTextRaised, flexTextInset and
                ' flexTextRaisedLight are stored as flat and read back as flexTextFlat, unlike
                ' C1FlexGridClassic, which keeps each of these styles.
                TextInset = (value = TextStyleSettings.flexTextInsetLight)
                Invalidate()
            End Set
        End Property

        ''' <summary>flexRDNone stops painting (and layout) until the grid is set back to drawing.</summary>
        Private _redraw As RedrawSettings = RedrawSettings.flexRDDirect
        Public Property Redraw As RedrawSettings
            Get
                Return _redraw
            End Get
            Set(value As RedrawSettings)
                If value = RedrawSettings.flexRDNone AndAlso _redraw <> RedrawSettings.flexRDNone Then
                    BeginUpdate()
                ElseIf value <> RedrawSettings.flexRDNone AndAlso _redraw = RedrawSettings.flexRDNone Then
                    EndUpdate()
                End If
                _redraw = value
            End Set
        End Property

        Public Property AutoSizeMode As AutoSizeSettings

        Public Sub AutoSizeCol(col As Integer, Optional extraSpace As Integer = 0)
            AutoSizeColumns(col, col, extraSpace)
        End Sub

        Public Sub AutoSizeCols()
            AutoSizeColumns(0, ColCount - 1, 0)
        End Sub

        Public Sub AutoSizeCols(extraSpace As Integer)
            AutoSizeColumns(0, ColCount - 1, extraSpace)
        End Sub

        Public Sub AutoSizeCols(col1 As Integer, col2 As Integer, extraSpace As Integer)
            AutoSizeColumns(col1, col2, extraSpace)
        End Sub

        ''' <summary>Fits columns col1..col2 to their text in rows row1..row2.</summary>
        Public Sub AutoSizeCols(row1 As Integer, col1 As Integer, row2 As Integer, col2 As Integer, extraSpace As Integer, Optional flags As AutoSizeFlags = AutoSizeFlags.None)
            AutoSizeColumns(row1, col1, row2, col2, extraSpace)
        End Sub

        ''' <summary>
        ''' Fits columns col1..col2 to their text (all of them to the widest with equal) or, with AutoSizeMode
        ''' set to flexAutoSizeRowHeight, fits every row's height to its text in those columns. It hides the
        ''' control's AutoSize property, which the grid does not use.
        ''' </summary>
        Public Shadows Sub AutoSize(col1 As Integer, Optional col2 As Integer = -1, Optional equal As Boolean = False, Optional extraSpace As Integer = 0)
            If col2 < 0 Then col2 = col1
            If AutoSizeMode = AutoSizeSettings.flexAutoSizeRowHeight Then
                AutoSizeRowRange(0, Math.Min(col1, col2), RowCount - 1, Math.Max(col1, col2), extraSpace)
            Else
                AutoSizeColumns(0, Math.Min(col1, col2), RowCount - 1, Math.Max(col1, col2), extraSpace, equal)
            End If
        End Sub

        Public Sub AutoSizeRow(row As Integer)
            AutoSizeRowRange(row, 0, row, ColCount - 1, 0)
        End Sub

        Public Sub AutoSizeRows()
            AutoSizeRowRange(0, 0, RowCount - 1, ColCount - 1, 0)
        End Sub

        Public Sub AutoSizeRows(row1 As Integer, col1 As Integer, row2 As Integer, col2 As Integer, extraSpace As Integer, Optional flags As AutoSizeFlags = AutoSizeFlags.None)
            AutoSizeRowRange(row1, col1, row2, col2, extraSpace)
        End Sub
#End Region

#Region "Editing"
        Public Property Editable As EditableSettings
            Get
                ' Any editable setting reads back as flexEDKbdMouse in this stub, so flexEDKbd is
                ' not kept. C1FlexGridClassic returns the value that was set.
                Return If(AllowEditing, EditableSettings.flexEDKbdMouse, EditableSettings.flexEDNone)
            End Get
            Set(value As EditableSettings)
                AllowEditing = (value <> EditableSettings.flexEDNone)
            End Set
        End Property

        ''' <summary>Drop-down list for the next edit (see C1FlexGridBase.GridComboList); usually set in BeforeEdit.</summary>
        Public Property ComboList As String
            Get
                Return GridComboList
            End Get
            Set(value As String)
                GridComboList = value
            End Set
        End Property

        ''' <summary>Puts the text of the selection on the clipboard: tab between cells, CR between rows.</summary>
        Public Sub Copy()
            Dim text As String = SelectionText()
            If text.Length > 0 Then Clipboard.SetText(text)
        End Sub

        Public Function ComboItem(index As Integer) As String
            Return ListItem(index)
        End Function

        Public Property ComboIndex As Integer
            Get
                Return ListIndex
            End Get
            Set(value As Integer)
                ListIndex = value
            End Set
        End Property

        Public Property EditText As String
            Get
                Return EditTextCore
            End Get
            Set(value As String)
                EditTextCore = value
            End Set
        End Property

        ''' <summary>Starts editing the cursor cell.</summary>
        Public Sub EditCell()
            BeginEdit(CursorRow, CursorCol, Nothing, False)
        End Sub

        Public Function StartEditing() As Boolean
            Return BeginEdit(CursorRow, CursorCol, Nothing, False)
        End Function

        Public Function StartEditing(row As Integer, col As Integer) As Boolean
            Return BeginEdit(row, col, Nothing, False)
        End Function

        ''' <summary>Ends the active edit; True keeps the text typed so far (ValidateEdit and AfterEdit run), False drops it.</summary>
        Public Function FinishEditing(keepChanges As Boolean) As Boolean
            Return FinishEdit(Not keepChanges)
        End Function
#End Region

    End Class

    ''' <summary>The VB6-style grid; adds the accessor-method forms of the indexed properties.</summary>
    Public Class C1FlexGridClassic
        Inherits C1FlexGridClassicBase

        Public Shadows Function get_TextMatrix(row As Integer, col As Integer) As String
            Return TextMatrix(row, col)
        End Function
        Public Shadows Sub set_TextMatrix(row As Integer, col As Integer, value As String)
            TextMatrix(row, col) = value
        End Sub

        Public Shadows Function get_Cell(setting As CellPropertySettings, row As Integer, col As Integer) As Object
            Return Cell(setting, row, col)
        End Function
        Public Shadows Function get_Cell(setting As CellPropertySettings, row1 As Integer, col1 As Integer, row2 As Integer, col2 As Integer) As Object
            Return Cell(setting, row1, col1, row2, col2)
        End Function
        Public Shadows Sub set_Cell(setting As CellPropertySettings, row As Integer, col As Integer, value As Object)
            Cell(setting, row, col) = value
        End Sub
        Public Shadows Sub set_Cell(setting As CellPropertySettings, row1 As Integer, col1 As Integer, row2 As Integer, col2 As Integer, value As Object)
            Cell(setting, row1, col1, row2, col2) = value
        End Sub

        Public Shadows Sub set_ColAlignment(col As Integer, value As AlignmentSettings)
            ColAlignment(col) = value
        End Sub
        Public Shadows Sub set_FixedAlignment(col As Integer, value As AlignmentSettings)
            FixedAlignment(col) = value
        End Sub

        Public Shadows Function get_RowData(row As Integer) As Object
            Return RowData(row)
        End Function
        Public Shadows Sub set_RowData(row As Integer, value As Object)
            RowData(row) = value
        End Sub
        Public Shadows Sub set_ColData(col As Integer, value As Object)
            ColData(col) = value
        End Sub

        Public Shadows Function get_ColWidth(col As Integer) As Integer
            Return ColWidth(col)
        End Function
        Public Shadows Sub set_ColWidth(col As Integer, value As Integer)
            ColWidth(col) = value
        End Sub
        Public Shadows Function get_RowHeight(row As Integer) As Integer
            Return RowHeight(row)
        End Function
        Public Shadows Sub set_RowHeight(row As Integer, value As Integer)
            RowHeight(row) = value
        End Sub

        Public Shadows Function get_RowHidden(row As Integer) As Boolean
            Return RowHidden(row)
        End Function
        Public Shadows Sub set_RowHidden(row As Integer, value As Boolean)
            RowHidden(row) = value
        End Sub
        Public Shadows Sub set_ColHidden(col As Integer, value As Boolean)
            ColHidden(col) = value
        End Sub

        Public Shadows Sub set_MergeCol(col As Integer, value As Boolean)
            MergeCol(col) = value
        End Sub
        Public Shadows Sub set_MergeRow(row As Integer, value As Boolean)
            MergeRow(row) = value
        End Sub

    End Class

End Namespace
