' Stand-in for the object model of ComponentOne FlexGrid for WinForms (C1.Win.C1FlexGrid): Row,
' Column, their collections, CellRange, CellStyle, CellStyleCollection, Node and GridTree, as the
' program's grids use them. The cells themselves live in the rows (see C1FlexGridBase).
Imports System.Drawing
Imports System.Windows.Forms

Namespace C1.Win.C1FlexGrid

    ''' <summary>Everything one cell holds: its value and the per-cell settings of the Classic Cell property.</summary>
    Friend Class CellData
        Friend Value As Object
        Friend Data As Object
        Friend Tag As Object
        Friend Checked As CheckEnum = CheckEnum.None
        Friend Picture As Image
        Friend PictureAlign As ImageAlignEnum? = Nothing
        Friend BackColor As Color = Color.Empty
        Friend ForeColor As Color = Color.Empty
        Friend Font As Font
        Friend Align As TextAlignEnum? = Nothing
        Friend Style As CellStyle
    End Class

    ''' <summary>One grid row. Its cells are kept by column object, so they follow a moved column.</summary>
    Public Class Row
        Friend Grid As C1FlexGridBase
        Friend _index As Integer
        Friend Cells As New Dictionary(Of Column, CellData)
        Friend Height As Integer = -1
        Friend Visible As Boolean = True
        Friend UserData As Object
        Friend IsNode As Boolean
        Friend Level As Integer
        Friend Collapsed As Boolean
        Friend OutlineHidden As Boolean
        Friend AllowMerging As Boolean
        Friend Selected As Boolean

        ''' <summary>Position of the row in its grid; -1 once the row has been removed.</summary>
        Public ReadOnly Property Index As Integer
            Get
                Return _index
            End Get
        End Property

        Friend Function GetCell(col As Column, create As Boolean) As CellData
            Dim cd As CellData = Nothing
            If Cells.TryGetValue(col, cd) Then Return cd
            If Not create Then Return Nothing
            cd = New CellData
            Cells(col) = cd
            Return cd
        End Function
    End Class

    ''' <summary>What the callers reach of a column through the RowCol type: its drop-down list.</summary>
    Public MustInherit Class RowCol
        Friend Grid As C1FlexGridBase
        Friend _comboList As String = ""

        ''' <summary>Drop-down list used when a cell of this column is edited (same format as the grid's ComboList).</summary>
        Public Property ComboList As String
            Get
                Return _comboList
            End Get
            Set(value As String)
                _comboList = If(value, "")
                If Grid IsNot Nothing Then Grid.Invalidate()
            End Set
        End Property
    End Class

    ''' <summary>One grid column with its width, alignment, edit settings and optional custom editor.</summary>
    Public Class Column
        Inherits RowCol
        Friend _index As Integer
        Friend _width As Integer = -1
        Friend _visible As Boolean = True
        Friend UserData As Object
        Friend _allowEditing As Boolean = True
        Friend _editor As Control
        Friend TextAlign As TextAlignEnum? = Nothing
        Friend TextAlignFixed As TextAlignEnum? = Nothing
        Friend AllowMerging As Boolean

        ''' <summary>Position of the column in its grid; -1 once the column has been removed.</summary>
        Public ReadOnly Property Index As Integer
            Get
                Return _index
            End Get
        End Property

        Public Property Width As Integer
            Get
                If Grid Is Nothing Then Return _width
                Return Grid.ColWidthOf(_index)
            End Get
            Set(value As Integer)
                _width = value
                If Grid IsNot Nothing Then Grid.LayoutChanged()
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(value As Boolean)
                _visible = value
                If Grid IsNot Nothing Then Grid.LayoutChanged()
            End Set
        End Property

        Public Property AllowEditing As Boolean
            Get
                Return _allowEditing
            End Get
            Set(value As Boolean)
                _allowEditing = value
            End Set
        End Property

        ''' <summary>A control of the form used instead of the grid's own editor for this column's cells.</summary>
        Public Property Editor As Control
            Get
                Return _editor
            End Get
            Set(value As Control)
                _editor = value
                If value IsNot Nothing Then value.Visible = False
            End Set
        End Property

        ''' <summary>The column's heading: the text of its cell in row 0.</summary>
        Public Property Caption As String
            Get
                If Grid Is Nothing OrElse Grid.RowCount = 0 Then Return ""
                Return Grid.GetCellText(0, _index)
            End Get
            Set(value As String)
                If Grid IsNot Nothing AndAlso Grid.RowCount > 0 Then Grid.SetCellValue(0, _index, value)
            End Set
        End Property

        ''' <summary>Distance in pixels from the left of the first column to this column, scrolling ignored.</summary>
        Public ReadOnly Property Left As Integer
            Get
                If Grid Is Nothing Then Return 0
                Dim x As Integer = 0
                For i As Integer = 0 To _index - 1
                    If Grid.ColShown(i) Then x += Grid.ColWidthOf(i)
                Next
                Return x
            End Get
        End Property
    End Class

    Public Class RowCollection
        Implements IEnumerable
        Private ReadOnly _grid As C1FlexGridBase
        Friend Sub New(grid As C1FlexGridBase)
            _grid = grid
        End Sub
        Default Public ReadOnly Property Item(index As Integer) As Row
            Get
                Return _grid.RowList(index)
            End Get
        End Property
        Public ReadOnly Property Count As Integer
            Get
                Return _grid.RowCount
            End Get
        End Property
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _grid.RowList.GetEnumerator()
        End Function
    End Class

    Public Class ColumnCollection
        Implements IEnumerable
        Private ReadOnly _grid As C1FlexGridBase
        Friend Sub New(grid As C1FlexGridBase)
            _grid = grid
        End Sub
        Default Public ReadOnly Property Item(index As Integer) As Column
            Get
                Return _grid.ColList(index)
            End Get
        End Property
        Public ReadOnly Property Count As Integer
            Get
                Return _grid.ColCount
            End Get
        End Property
        ''' <summary>Removes count columns starting at index, with their cells.</summary>
        Public Sub RemoveRange(index As Integer, count As Integer)
            For i As Integer = 1 To count
                _grid.RemoveColAt(index)
            Next
        End Sub
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _grid.ColList.GetEnumerator()
        End Function
    End Class

    ''' <summary>A named set of cell display settings; Nothing/Empty members fall back to the grid's.</summary>
    Public Class CellStyle
        Public Property Name As String
        Public Property Font As Font
        Public Property BackColor As Color = Color.Empty
        Public Property ForeColor As Color = Color.Empty
        Friend Property TextAlign As TextAlignEnum? = Nothing
        Public Property ImageAlign As ImageAlignEnum = ImageAlignEnum.LeftCenter
        Friend Sub New(name As String)
            Me.Name = name
        End Sub
        Friend Function Clone() As CellStyle
            Return DirectCast(MemberwiseClone(), CellStyle)
        End Function
        ''' <summary>Lays the set members of other over this style.</summary>
        Friend Sub MergeFrom(other As CellStyle)
            If other Is Nothing Then Return
            If other.Font IsNot Nothing Then Font = other.Font
            If Not other.BackColor.IsEmpty Then BackColor = other.BackColor
            If Not other.ForeColor.IsEmpty Then ForeColor = other.ForeColor
            If other.TextAlign.HasValue Then TextAlign = other.TextAlign
        End Sub
    End Class

    Public Class CellStyleCollection
        Private ReadOnly _styles As New List(Of CellStyle)
        Friend Sub New()
            _styles.Add(New CellStyle("Normal"))
            _styles.Add(New CellStyle("Fixed"))
            _styles.Add(New CellStyle("Highlight"))
        End Sub
        ''' <summary>Adds a style with the name, or returns the one that already has it.</summary>
        Public Function Add(name As String) As CellStyle
            Dim s As CellStyle = Find(name)
            If s IsNot Nothing Then Return s
            s = New CellStyle(name)
            _styles.Add(s)
            Return s
        End Function
        Public Function Contains(name As String) As Boolean
            Return Find(name) IsNot Nothing
        End Function
        Default Public ReadOnly Property Item(name As String) As CellStyle
            Get
                Return Find(name)
            End Get
        End Property
        Default Public ReadOnly Property Item(index As Integer) As CellStyle
            Get
                Return _styles(index)
            End Get
        End Property
        Public ReadOnly Property Count As Integer
            Get
                Return _styles.Count
            End Get
        End Property
        Private Function Find(name As String) As CellStyle
            For Each s As CellStyle In _styles
                If String.Equals(s.Name, name, StringComparison.OrdinalIgnoreCase) Then Return s
            Next
            Return Nothing
        End Function
    End Class

    ''' <summary>
    ''' A block of cells from (r1, c1) to (r2, c2); r1/c1 may be the larger ends. Data and Style read
    ''' from the first cell and write to every cell of the block.
    ''' </summary>
    Public Structure CellRange
        Friend Grid As C1FlexGridBase
        Public r1 As Integer
        Public c1 As Integer
        Public r2 As Integer
        Public c2 As Integer

        Friend Sub New(grid As C1FlexGridBase, row1 As Integer, col1 As Integer, row2 As Integer, col2 As Integer)
            Me.Grid = grid
            r1 = row1
            c1 = col1
            r2 = row2
            c2 = col2
        End Sub

        Public ReadOnly Property TopRow As Integer
            Get
                Return Math.Min(r1, r2)
            End Get
        End Property
        Public ReadOnly Property BottomRow As Integer
            Get
                Return Math.Max(r1, r2)
            End Get
        End Property
        Public ReadOnly Property LeftCol As Integer
            Get
                Return Math.Min(c1, c2)
            End Get
        End Property
        Public ReadOnly Property RightCol As Integer
            Get
                Return Math.Max(c1, c2)
            End Get
        End Property

        Public Function Contains(row As Integer, col As Integer) As Boolean
            Return row >= TopRow AndAlso row <= BottomRow AndAlso col >= LeftCol AndAlso col <= RightCol
        End Function

        Public Function ContainsRow(row As Integer) As Boolean
            Return row >= TopRow AndAlso row <= BottomRow
        End Function

        ''' <summary>True when the range is one cell.</summary>
        Public ReadOnly Property IsSingleCell As Boolean
            Get
                Return r1 = r2 AndAlso c1 = c2
            End Get
        End Property

        Public Property Data As Object
            Get
                If Grid Is Nothing Then Return Nothing
                Return Grid.GetCellValue(TopRow, LeftCol)
            End Get
            Set(value As Object)
                If Grid Is Nothing Then Return
                For r As Integer = TopRow To BottomRow
                    For c As Integer = LeftCol To RightCol
                        Grid.SetCellValue(r, c, value)
                    Next
                Next
            End Set
        End Property

        Public Property Style As CellStyle
            Get
                If Grid Is Nothing Then Return Nothing
                Dim cd As CellData = Grid.CellAt(TopRow, LeftCol, False)
                Return If(cd Is Nothing, Nothing, cd.Style)
            End Get
            Set(value As CellStyle)
                If Grid Is Nothing Then Return
                For r As Integer = TopRow To BottomRow
                    For c As Integer = LeftCol To RightCol
                        Dim cd As CellData = Grid.CellAt(r, c, True)
                        If cd IsNot Nothing Then cd.Style = value
                    Next
                Next
                Grid.Invalidate()
            End Set
        End Property
    End Structure

    ''' <summary>An outline node: a subtotal row of the grid.</summary>
    Public Class Node
        Private ReadOnly _row As Row
        Friend Sub New(row As Row)
            _row = row
        End Sub
        ''' <summary>True while the rows under the node are shown.</summary>
        Public Property Expanded As Boolean
            Get
                Return Not _row.Collapsed
            End Get
            Set(value As Boolean)
                If _row.Grid IsNot Nothing AndAlso _row.Index >= 0 Then _row.Grid.SetCollapsed(_row.Index, Not value)
            End Set
        End Property
        ''' <summary>True while the rows under the node are hidden.</summary>
        Public Property Collapsed As Boolean
            Get
                Return _row.Collapsed
            End Get
            Set(value As Boolean)
                If _row.Grid IsNot Nothing AndAlso _row.Index >= 0 Then _row.Grid.SetCollapsed(_row.Index, value)
            End Set
        End Property
    End Class

    ''' <summary>Outline tree settings: the column that shows the tree and its style.</summary>
    Public Class GridTree
        Private ReadOnly _grid As C1FlexGridBase
        Friend Sub New(grid As C1FlexGridBase)
            _grid = grid
        End Sub
        Public Property Column As Integer
            Get
                Return _grid.TreeColumn
            End Get
            Set(value As Integer)
                _grid.TreeColumn = value
            End Set
        End Property
        Public Property Style As TreeStyleFlags
    End Class

End Namespace
