' Stand-in for DevExpress.XtraTreeList.TreeList: a tree whose rows have a cell per column. It is
' drawn by this control (on Control, with its own scroll bars): a header row with the column captions, then one
' row per visible node; the first visible column holds the tree part (indent, expand button,
' check box, node image). Cells are edited in place with the column's repository item (a text box
' when the column has none). Also the tree list's event arguments, options, hit information
' (CalcHitInfo, TreeListHitInfo, HitInfoType), TreeListCellToolTipInfo and the enums.
Imports System.ComponentModel
Imports DevExpress.Utils
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraTreeList.Columns
Imports DevExpress.XtraTreeList.Nodes

Namespace DevExpress.XtraTreeList

    Public Enum ShowButtonModeEnum
        [Default] = 0
        ShowAlways = 1
        ShowForFocusedRow = 2
        ShowForFocusedCell = 3
        ShowOnlyInEditor = 4
    End Enum

    Public Enum DrawFocusRectStyle
        None = 0
        CellFocus = 1
        RowFocus = 2
        RowFullFocus = 3
    End Enum

    Public Enum DefaultNodeCheckBoxStyle
        [Default] = 0
        Check = 1
        Radio = 2
    End Enum

    Public Enum NodeChangeTypeEnum
        Add = 0
        Remove = 1
        Expanded = 2
        CheckedState = 3
        ImageIndex = 4
        Tag = 5
    End Enum

    Public Enum HitInfoType
        None = 0
        Empty = 1
        Cell = 2
        Column = 3
        Button = 4
        NodeCheckBox = 5
        SelectImage = 6
        RowIndent = 7
        Row = 8
    End Enum

    ' ------------------------------------------------------------ event arguments

    Public Class FocusedNodeChangedEventArgs
        Inherits EventArgs
        Public Sub New(oldNode As TreeListNode, node As TreeListNode)
            Me.OldNode = oldNode
            Me.Node = node
        End Sub
        Public ReadOnly Property OldNode As TreeListNode
        Public ReadOnly Property Node As TreeListNode
    End Class
    Public Delegate Sub FocusedNodeChangedEventHandler(sender As Object, e As FocusedNodeChangedEventArgs)

    Public Class NodeChangedEventArgs
        Inherits EventArgs
        Public Sub New(node As TreeListNode, changeType As NodeChangeTypeEnum)
            Me.Node = node
            Me.ChangeType = changeType
        End Sub
        Public ReadOnly Property Node As TreeListNode
        Public ReadOnly Property ChangeType As NodeChangeTypeEnum
    End Class
    Public Delegate Sub NodeChangedEventHandler(sender As Object, e As NodeChangedEventArgs)

    ''' <summary>Lets a handler change the look of one cell.</summary>
    Public Class GetCustomNodeCellStyleEventArgs
        Inherits EventArgs
        Public Sub New(node As TreeListNode, column As TreeListColumn, appearance As AppearanceObject)
            Me.Node = node
            Me.Column = column
            Me.Appearance = appearance
        End Sub
        Public ReadOnly Property Node As TreeListNode
        Public ReadOnly Property Column As TreeListColumn
        Public ReadOnly Property Appearance As AppearanceObject
    End Class
    Public Delegate Sub GetCustomNodeCellStyleEventHandler(sender As Object, e As GetCustomNodeCellStyleEventArgs)

    ''' <summary>Lets a handler draw one cell; Handled skips the default drawing.</summary>
    Public Class CustomDrawNodeCellEventArgs
        Inherits EventArgs
        Public Sub New(graphics As Graphics, bounds As Rectangle, node As TreeListNode, column As TreeListColumn, cellText As String, appearance As AppearanceObject)
            Me.Graphics = graphics
            Me.Bounds = bounds
            Me.Node = node
            Me.Column = column
            Me.CellText = cellText
            Me.Appearance = appearance
        End Sub
        Public ReadOnly Property Graphics As Graphics
        Public ReadOnly Property Bounds As Rectangle
        Public ReadOnly Property Node As TreeListNode
        Public ReadOnly Property Column As TreeListColumn
        Public Property CellText As String
        Public ReadOnly Property Appearance As AppearanceObject
        Public Property Handled As Boolean
    End Class
    Public Delegate Sub CustomDrawNodeCellEventHandler(sender As Object, e As CustomDrawNodeCellEventArgs)

    ''' <summary>The tree's context menu, filled by PopupMenuShowing handlers.</summary>
    Public Class TreeListMenu
        Inherits DevExpress.Utils.Menu.DXPopupMenu
    End Class

    Public Class PopupMenuShowingEventArgs
        Inherits EventArgs
        Public Sub New(menu As TreeListMenu, hitInfo As TreeListHitInfo, point As Point)
            Me.Menu = menu
            Me.HitInfo = hitInfo
            Me.Point = point
        End Sub
        Public Property Menu As TreeListMenu
        Public ReadOnly Property HitInfo As TreeListHitInfo
        Public ReadOnly Property Point As Point
        Public Property Cancel As Boolean
    End Class
    Public Delegate Sub PopupMenuShowingEventHandler(sender As Object, e As PopupMenuShowingEventArgs)

    ''' <summary>What lies at a point of a TreeList.</summary>
    Public Class TreeListHitInfo
        Friend Sub New(hitInfoType As HitInfoType, node As TreeListNode, column As TreeListColumn, mousePoint As Point)
            Me.HitInfoType = hitInfoType
            Me.Node = node
            Me.Column = column
            Me.MousePoint = mousePoint
        End Sub
        Public ReadOnly Property HitInfoType As HitInfoType
        Public ReadOnly Property Node As TreeListNode
        Public ReadOnly Property Column As TreeListColumn
        Public ReadOnly Property MousePoint As Point
    End Class

    ''' <summary>Identifies the tooltip of one cell: equal for the same node and column.</summary>
    Public Class TreeListCellToolTipInfo
        Public Sub New(node As TreeListNode, column As TreeListColumn, obj As Object)
            Me.Node = node
            Me.Column = column
            Me.Object = obj
        End Sub
        Public ReadOnly Property Node As TreeListNode
        Public ReadOnly Property Column As TreeListColumn
        Public ReadOnly Property [Object] As Object
        Public Overrides Function Equals(obj As Object) As Boolean
            Dim o = TryCast(obj, TreeListCellToolTipInfo)
            Return o IsNot Nothing AndAlso o.Node Is Node AndAlso o.Column Is Column AndAlso Equals(o.Object, Me.Object)
        End Function
        Public Overrides Function GetHashCode() As Integer
            Return If(Node Is Nothing, 0, Node.GetHashCode()) Xor If(Column Is Nothing, 0, Column.GetHashCode())
        End Function
    End Class

    ' ------------------------------------------------------------ options

    Public Class TreeListOptionsView
        Friend Owner As TreeList
        Private _autoWidth As Boolean = True
        Private _showColumns As Boolean = True
        Private _showIndicator As Boolean = True
        Private _checkBoxStyle As DefaultNodeCheckBoxStyle = DefaultNodeCheckBoxStyle.Default
        ''' <summary>Stretches the columns to fill the control's width.</summary>
        Public Property AutoWidth As Boolean
            Get
                Return _autoWidth
            End Get
            Set(value As Boolean)
                _autoWidth = value
                Owner?.RefreshView()
            End Set
        End Property
        ''' <summary>Shows the header row.</summary>
        Public Property ShowColumns As Boolean
            Get
                Return _showColumns
            End Get
            Set(value As Boolean)
                _showColumns = value
                Owner?.RefreshView()
            End Set
        End Property
        ''' <summary>Shows the narrow indicator column at the left.</summary>
        Public Property ShowIndicator As Boolean
            Get
                Return _showIndicator
            End Get
            Set(value As Boolean)
                _showIndicator = value
                Owner?.RefreshView()
            End Set
        End Property
        ''' <summary>Check makes every node show a check box.</summary>
        Public Property CheckBoxStyle As DefaultNodeCheckBoxStyle
            Get
                Return _checkBoxStyle
            End Get
            Set(value As DefaultNodeCheckBoxStyle)
                _checkBoxStyle = value
                Owner?.RefreshView()
            End Set
        End Property
        ''' <summary>
        ''' The value is only stored, because OnPaint draws no focus rectangle for any style.
        ''' DevExpress draws a cell or row focus frame according to it.
        ''' </summary>
        Public Property FocusRectStyle As DrawFocusRectStyle = DrawFocusRectStyle.CellFocus
    End Class

    ''' <summary>
    ''' Of these settings, only EnableAppearanceFocusedRow is read, in DrawCell. This stub has no
    ''' multiple selection and no focused cell, so MultiSelect, UseIndicatorForSelection and
    ''' EnableAppearanceFocusedCell change nothing here, unlike in DevExpress.
    ''' </summary>
    Public Class TreeListOptionsSelection
        Public Property EnableAppearanceFocusedCell As Boolean = True
        Public Property EnableAppearanceFocusedRow As Boolean = True
        Public Property MultiSelect As Boolean
        Public Property UseIndicatorForSelection As Boolean = True
    End Class

    ''' <summary>
    ''' Both settings are only stored, because column headers in this stub cannot be dragged to new
    ''' places, unlike in DevExpress.
    ''' </summary>
    Public Class TreeListOptionsCustomization
        Public Property AllowBandMoving As Boolean = True
        Public Property AllowColumnMoving As Boolean = True
    End Class

    ' ------------------------------------------------------------ the control

    ''' <summary>A tree whose rows have a cell per column.</summary>
    Public Class TreeList
        Inherits Control
        Implements ISupportInitialize

        Private ReadOnly _vScroll As New VScrollBar() With {.Dock = DockStyle.Right, .Visible = False}
        Private ReadOnly _hScroll As New HScrollBar() With {.Dock = DockStyle.Bottom, .Visible = False}
        Private _scrollX, _scrollY As Integer
        Private ReadOnly _columns As TreeListColumnCollection
        Private ReadOnly _nodes As TreeListNodes
        Private ReadOnly _repositoryItems As New RepositoryItemCollection()
        ''' <summary>
        ''' The object is created but never used for painting. OnPaint and DrawCell use system
        ''' colours and ControlPaint, whereas DevExpress paints with the skin chosen through
        ''' LookAndFeel.
        ''' </summary>
        Private ReadOnly _lookAndFeel As New DevExpress.LookAndFeel.UserLookAndFeel(Me)
        Private ReadOnly _optionsView As New TreeListOptionsView()
        Private _focused As TreeListNode
        Private _nextId As Integer
        Private ReadOnly _byId As New Dictionary(Of Integer, TreeListNode)
        Private _updateCount As Integer
        Private _selectImageList As ImageList
        Private _toolTipController As ToolTipController
        Private _treeLevelWidth As Integer = 18
        Private _borderStyle As DevExpress.XtraEditors.Controls.BorderStyles = DevExpress.XtraEditors.Controls.BorderStyles.Default
        Private _rows As New List(Of TreeListNode)
        Private _editor As Control
        Private _editorNode As TreeListNode
        Private _editorColumn As TreeListColumn
        Private ReadOnly _defaultEditor As New RepositoryItemTextEdit()
        Private Const IndicatorWidth As Integer = 12
        Private Const BoxSize As Integer = 9
        Private Const CheckSize As Integer = 14

        Public Event FocusedNodeChanged As FocusedNodeChangedEventHandler
        Public Event NodeChanged As NodeChangedEventHandler
        Public Event NodeCellStyle As GetCustomNodeCellStyleEventHandler
        Public Event CustomDrawNodeCell As CustomDrawNodeCellEventHandler
        Public Event PopupMenuShowing As PopupMenuShowingEventHandler

        Public Sub New()
            _columns = New TreeListColumnCollection(Me)
            _nodes = New TreeListNodes(Me, Nothing)
            _optionsView.Owner = Me
            BackColor = SystemColors.Window
            Controls.Add(_vScroll)
            Controls.Add(_hScroll)
            AddHandler _vScroll.ValueChanged, Sub()
                                                  _scrollY = _vScroll.Value
                                                  If _editor IsNot Nothing Then PlaceEditor()
                                                  Invalidate()
                                              End Sub
            AddHandler _hScroll.ValueChanged, Sub()
                                                  _scrollX = _hScroll.Value
                                                  If _editor IsNot Nothing Then PlaceEditor()
                                                  Invalidate()
                                              End Sub
            SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint Or ControlStyles.Selectable, True)
        End Sub

        ' ---------------------------------------------------------- properties

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property Columns As TreeListColumnCollection
            Get
                Return _columns
            End Get
        End Property

        Public ReadOnly Property Nodes As TreeListNodes
            Get
                Return _nodes
            End Get
        End Property

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property RepositoryItems As RepositoryItemCollection
            Get
                Return _repositoryItems
            End Get
        End Property

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property LookAndFeel As DevExpress.LookAndFeel.UserLookAndFeel
            Get
                Return _lookAndFeel
            End Get
        End Property

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property OptionsView As TreeListOptionsView
            Get
                Return _optionsView
            End Get
        End Property

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property OptionsSelection As New TreeListOptionsSelection()

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property OptionsCustomization As New TreeListOptionsCustomization()

        ''' <summary>Where the column customization window appears.</summary>
        Public Property CustomizationFormBounds As Rectangle

        ''' <summary>When cell editor buttons are shown (a column's own setting wins).</summary>
        Public Property ShowButtonMode As ShowButtonModeEnum = ShowButtonModeEnum.Default

        Public Property BorderStyle As DevExpress.XtraEditors.Controls.BorderStyles
            Get
                Return _borderStyle
            End Get
            Set(value As DevExpress.XtraEditors.Controls.BorderStyles)
                _borderStyle = value
                Invalidate()
            End Set
        End Property

        ''' <summary>Images the nodes show (ImageIndex, or SelectImageIndex while focused).</summary>
        Public Property SelectImageList As ImageList
            Get
                Return _selectImageList
            End Get
            Set(value As ImageList)
                _selectImageList = value
                RefreshView()
            End Set
        End Property

        ''' <summary>Indent of each tree level.</summary>
        Public Property TreeLevelWidth As Integer
            Get
                Return _treeLevelWidth
            End Get
            Set(value As Integer)
                _treeLevelWidth = Math.Max(BoxSize + 4, value)
                RefreshView()
            End Set
        End Property

        ''' <summary>The controller that shows this tree's tooltips (it asks GetActiveObjectInfo for them).</summary>
        Public Property ToolTipController As ToolTipController
            Get
                Return _toolTipController
            End Get
            Set(value As ToolTipController)
                If _toolTipController Is value Then Return
                _toolTipController?.DetachControl(Me)
                _toolTipController = value
                _toolTipController?.AttachControl(Me)
            End Set
        End Property

        ''' <summary>The current node; changing it raises FocusedNodeChanged.</summary>
        Public Property FocusedNode As TreeListNode
            Get
                Return _focused
            End Get
            Set(value As TreeListNode)
                If value IsNot Nothing AndAlso value.TreeList IsNot Me Then Return
                If _focused Is value Then Return
                CloseEditor(True)
                Dim old = _focused
                _focused = value
                If value IsNot Nothing Then
                    ' Parents are expanded so the focused node is shown.
                    Dim p = value.ParentNode
                    While p IsNot Nothing
                        If Not p.Expanded Then p.Expanded = True
                        p = p.ParentNode
                    End While
                End If
                Invalidate()
                MakeVisible(value)
                ' No BeforeFocusNode event is raised before the change, so a handler cannot refuse
                ' the new node as it can in DevExpress.
                RaiseEvent FocusedNodeChanged(Me, New FocusedNodeChangedEventArgs(old, value))
            End Set
        End Property

        ' ---------------------------------------------------------- nodes

        Friend Function CreateNode(nodeData As Object) As TreeListNode
            Dim n As New TreeListNode(Me, _nextId)
            _byId(_nextId) = n
            _nextId += 1
            n.SetData(nodeData)
            Return n
        End Function

        ''' <summary>Adds a node under the node with the given Id (-1: at the root).</summary>
        Public Function AppendNode(nodeData As Object, parentNodeId As Integer) As TreeListNode
            Dim parent As TreeListNode = Nothing
            If parentNodeId >= 0 Then _byId.TryGetValue(parentNodeId, parent)
            Return AppendNode(nodeData, parent)
        End Function

        ''' <summary>Adds a node under a parent node (Nothing: at the root).</summary>
        Public Function AppendNode(nodeData As Object, parentNode As TreeListNode) As TreeListNode
            Dim list = If(parentNode Is Nothing, _nodes, parentNode.Nodes)
            Return list.Add(nodeData)
        End Function

        ''' <summary>Adds a node with its images: node image, focused image and state image indexes.</summary>
        Public Function AppendNode(nodeData As Object, parentNodeId As Integer, imageIndex As Integer, selectImageIndex As Integer, stateImageIndex As Integer) As TreeListNode
            Dim n = AppendNode(nodeData, parentNodeId)
            n.ImageIndex = imageIndex
            n.SelectImageIndex = selectImageIndex
            n.StateImageIndex = stateImageIndex
            Return n
        End Function

        Public Sub BeginUnboundLoad()
            BeginUpdateInternal()
        End Sub

        Public Sub EndUnboundLoad()
            EndUpdateInternal()
        End Sub

        Friend Sub BeginUpdateInternal()
            _updateCount += 1
        End Sub

        Friend Sub EndUpdateInternal()
            If _updateCount > 0 Then _updateCount -= 1
            RefreshView()
        End Sub

        Public Sub ExpandAll()
            BeginUpdateInternal()
            For Each n In _nodes
                TreeListNode.SetExpandedDeep(n, True)
            Next
            EndUpdateInternal()
        End Sub

        Public Sub CollapseAll()
            BeginUpdateInternal()
            For Each n In _nodes
                TreeListNode.SetExpandedDeep(n, False)
            Next
            EndUpdateInternal()
        End Sub

        Friend Sub OnNodeChanged(node As TreeListNode, changeType As NodeChangeTypeEnum)
            Invalidate()
            RaiseEvent NodeChanged(Me, New NodeChangedEventArgs(node, changeType))
        End Sub

        ''' <summary>A node (or one of its parents) is being removed: focus moves to a neighbouring row.</summary>
        Friend Sub OnNodeRemoving(node As TreeListNode)
            If _editorNode IsNot Nothing AndAlso IsSelfOrAncestor(node, _editorNode) Then CloseEditor(False)
            If _focused Is Nothing OrElse Not IsSelfOrAncestor(node, _focused) Then Return
            Dim i = _rows.IndexOf(node)
            Dim replacement As TreeListNode = Nothing
            If i >= 0 Then
                For j = i + 1 To _rows.Count - 1
                    If Not IsSelfOrAncestor(node, _rows(j)) Then replacement = _rows(j) : Exit For
                Next
                If replacement Is Nothing AndAlso i > 0 Then replacement = _rows(i - 1)
            End If
            FocusedNode = replacement
        End Sub

        ''' <summary>A whole node list is being cleared: an editor or focus inside it goes; the focus moves to the list's parent.</summary>
        Friend Sub OnNodesClearing(nodes As TreeListNode(), parent As TreeListNode)
            Dim inside = Function(x As TreeListNode) x IsNot Nothing AndAlso nodes.Any(Function(n) IsSelfOrAncestor(n, x))
            If inside(_editorNode) Then CloseEditor(False)
            If inside(_focused) Then FocusedNode = parent
        End Sub

        Private Shared Function IsSelfOrAncestor(ancestor As TreeListNode, node As TreeListNode) As Boolean
            Dim p = node
            While p IsNot Nothing
                If p Is ancestor Then Return True
                p = p.ParentNode
            End While
            Return False
        End Function

        ' ---------------------------------------------------------- display text

        ''' <summary>The text a cell shows.</summary>
        Public Function GetRowCellDisplayText(node As TreeListNode, column As TreeListColumn) As String
            If node Is Nothing OrElse column Is Nothing Then Return ""
            Dim v = node.GetValue(column)
            If v Is Nothing OrElse v Is DBNull.Value OrElse TypeOf v Is Image Then Return ""
            ' Only Convert.ToString is applied here. DevExpress formats the value through the
            ' column's editor and its display format, so the text can differ for dates, numbers
            ' and lookup values.
            Return Convert.ToString(v)
        End Function

        ' ---------------------------------------------------------- layout

        Private ReadOnly Property RowHeight As Integer
            Get
                Dim h = Math.Max(Font.Height + 4, 18)
                If _selectImageList IsNot Nothing Then h = Math.Max(h, _selectImageList.ImageSize.Height + 2)
                Return h
            End Get
        End Property

        Private ReadOnly Property HeaderHeight As Integer
            Get
                Return If(_optionsView.ShowColumns, Font.Height + 8, 0)
            End Get
        End Property

        Private ReadOnly Property LeftEdge As Integer
            Get
                Return If(_optionsView.ShowIndicator, IndicatorWidth, 0)
            End Get
        End Property

        Private Function VisibleColumns() As List(Of TreeListColumn)
            Return _columns.Where(Function(c) c.Visible).OrderBy(Function(c) c.VisibleIndex).ToList()
        End Function

        Private Sub CollectRows(list As TreeListNodes, rows As List(Of TreeListNode))
            For Each n In list
                rows.Add(n)
                If n.Expanded Then CollectRows(n.Nodes, rows)
            Next
        End Sub

        ''' <summary>Recomputes the visible rows and the column positions, then repaints.</summary>
        Private _refreshing As Boolean

        Friend Sub RefreshView()
            If _updateCount > 0 OrElse _refreshing Then Return
            _refreshing = True
            Try
                RefreshViewCore()
            Finally
                _refreshing = False
            End Try
        End Sub

        Private Sub RefreshViewCore()
            Dim rows As New List(Of TreeListNode)
            CollectRows(_nodes, rows)
            _rows = rows
            Dim cols = VisibleColumns()
            Dim x = LeftEdge
            Dim total = cols.Sum(Function(c) c.Width)
            Dim avail = Math.Max(1, ViewSize.Width - LeftEdge)
            For Each c In cols
                Dim w = c.Width
                If _optionsView.AutoWidth AndAlso total > 0 Then w = Math.Max(c.MinWidth, CInt(Math.Floor(c.Width * CDbl(avail) / total)))
                c.LayoutLeft = x
                c.LayoutWidth = w
                x += w
            Next
            Dim contentWidth = If(_optionsView.AutoWidth, 0, x)
            UpdateScrollBars(contentWidth, HeaderHeight + rows.Count * RowHeight)
            If _editor IsNot Nothing Then PlaceEditor()
            Invalidate()
        End Sub

        ''' <summary>The area left for rows and header (the client area less the visible scroll bars).</summary>
        Private ReadOnly Property ViewSize As Size
            Get
                Return New Size(ClientSize.Width - If(_vScroll.Visible, _vScroll.Width, 0), ClientSize.Height - If(_hScroll.Visible, _hScroll.Height, 0))
            End Get
        End Property

        Private Shared Sub SetScroll(bar As ScrollBar, value As Integer)
            Dim max = Math.Max(bar.Minimum, bar.Maximum - bar.LargeChange + 1)
            bar.Value = Math.Max(bar.Minimum, Math.Min(max, value))
        End Sub

        ''' <summary>Shows a scroll bar where the content is larger than the view, and keeps the offsets inside it.</summary>
        Private Sub UpdateScrollBars(contentWidth As Integer, contentHeight As Integer)
            Dim needV = contentHeight > ClientSize.Height
            Dim needH = contentWidth > ClientSize.Width - If(needV, _vScroll.Width, 0)
            If needH AndAlso Not needV Then needV = contentHeight > ClientSize.Height - _hScroll.Height
            ConfigureBar(_vScroll, needV, contentHeight, ClientSize.Height - If(needH, _hScroll.Height, 0), RowHeight)
            ConfigureBar(_hScroll, needH, contentWidth, ClientSize.Width - If(needV, _vScroll.Width, 0), 20)
            _scrollY = If(_vScroll.Visible, _vScroll.Value, 0)
            _scrollX = If(_hScroll.Visible, _hScroll.Value, 0)
        End Sub

        Private Shared Sub ConfigureBar(bar As ScrollBar, needed As Boolean, content As Integer, view As Integer, smallStep As Integer)
            If Not needed Then
                bar.Value = 0
                bar.Visible = False
                Return
            End If
            view = Math.Max(1, view)
            bar.Minimum = 0
            If bar.Value > content Then bar.Value = 0
            bar.Maximum = Math.Max(0, content)
            bar.LargeChange = Math.Min(view, Math.Max(1, content))
            bar.SmallChange = smallStep
            If bar.Value > bar.Maximum - bar.LargeChange + 1 Then bar.Value = Math.Max(0, bar.Maximum - bar.LargeChange + 1)
            bar.Visible = True
        End Sub

        Protected Overrides Sub OnMouseWheel(e As MouseEventArgs)
            MyBase.OnMouseWheel(e)
            If _vScroll.Visible Then SetScroll(_vScroll, _scrollY - Math.Sign(e.Delta) * 3 * RowHeight)
        End Sub

        Protected Overrides Sub OnLayout(levent As LayoutEventArgs)
            MyBase.OnLayout(levent)
            RefreshView()
        End Sub

        Protected Overrides Sub OnFontChanged(e As EventArgs)
            MyBase.OnFontChanged(e)
            RefreshView()
        End Sub

        Private Function RowTop(index As Integer) As Integer
            Return HeaderHeight + index * RowHeight + (-_scrollY)
        End Function

        Private Function CellBounds(rowIndex As Integer, c As TreeListColumn) As Rectangle
            Return New Rectangle(c.LayoutLeft + (-_scrollX), RowTop(rowIndex), c.LayoutWidth, RowHeight)
        End Function

        ''' <summary>Parts of the tree cell: expand button, check box, image, then the text.</summary>
        Private Sub TreeParts(node As TreeListNode, cell As Rectangle, ByRef button As Rectangle, ByRef check As Rectangle, ByRef image As Rectangle, ByRef text As Rectangle)
            Dim x = cell.Left + node.Level * _treeLevelWidth
            button = New Rectangle(x + (_treeLevelWidth - BoxSize) \ 2, cell.Top + (cell.Height - BoxSize) \ 2, BoxSize, BoxSize)
            x += _treeLevelWidth
            ' Only the Check style reserves a box. Radio falls into the Else branch, so no box is
            ' drawn or hit-tested, whereas DevExpress shows a radio button for each node with that
            ' style.
            If _optionsView.CheckBoxStyle = DefaultNodeCheckBoxStyle.Check Then
                check = New Rectangle(x, cell.Top + (cell.Height - CheckSize) \ 2, CheckSize, CheckSize)
                x += CheckSize + 3
            Else
                check = Rectangle.Empty
            End If
            If _selectImageList IsNot Nothing Then
                Dim sz = _selectImageList.ImageSize
                image = New Rectangle(x, cell.Top + (cell.Height - sz.Height) \ 2, sz.Width, sz.Height)
                x += sz.Width + 3
            Else
                image = Rectangle.Empty
            End If
            text = Rectangle.FromLTRB(Math.Min(x, cell.Right), cell.Top, cell.Right, cell.Bottom)
        End Sub

        Private Sub MakeVisible(node As TreeListNode)
            If node Is Nothing Then Return
            RefreshView()
            Dim i = _rows.IndexOf(node)
            If i < 0 Then Return
            Dim top = HeaderHeight + i * RowHeight
            Dim viewTop = _scrollY
            Dim viewBottom = viewTop + ViewSize.Height - HeaderHeight
            If top - HeaderHeight < viewTop Then
                SetScroll(_vScroll, top - HeaderHeight)
            ElseIf top + RowHeight - HeaderHeight > viewBottom Then
                SetScroll(_vScroll, top + RowHeight - ViewSize.Height)
            End If
            Invalidate()
        End Sub

        ' ---------------------------------------------------------- hit testing

        ''' <summary>What lies at a point of the control (client coordinates).</summary>
        Public Function CalcHitInfo(pt As Point) As TreeListHitInfo
            Dim cols = VisibleColumns()
            Dim col As TreeListColumn = Nothing
            For Each c In cols
                Dim l = c.LayoutLeft + (-_scrollX)
                If pt.X >= l AndAlso pt.X < l + c.LayoutWidth Then col = c : Exit For
            Next
            If pt.Y < HeaderHeight Then
                Return New TreeListHitInfo(If(col Is Nothing, HitInfoType.None, HitInfoType.Column), Nothing, col, pt)
            End If
            Dim i = (pt.Y - HeaderHeight - (-_scrollY)) \ RowHeight
            If i < 0 OrElse i >= _rows.Count Then Return New TreeListHitInfo(HitInfoType.Empty, Nothing, col, pt)
            Dim node = _rows(i)
            If col Is Nothing Then Return New TreeListHitInfo(HitInfoType.Row, node, Nothing, pt)
            If cols.Count > 0 AndAlso col Is cols(0) Then
                Dim button, check, image, text As Rectangle
                TreeParts(node, CellBounds(i, col), button, check, image, text)
                If node.HasChildren AndAlso Rectangle.Inflate(button, 3, 3).Contains(pt) Then Return New TreeListHitInfo(HitInfoType.Button, node, col, pt)
                If Not check.IsEmpty AndAlso check.Contains(pt) Then Return New TreeListHitInfo(HitInfoType.NodeCheckBox, node, col, pt)
                If Not image.IsEmpty AndAlso image.Contains(pt) Then Return New TreeListHitInfo(HitInfoType.SelectImage, node, col, pt)
                If pt.X < text.Left Then Return New TreeListHitInfo(HitInfoType.RowIndent, node, col, pt)
            End If
            Return New TreeListHitInfo(HitInfoType.Cell, node, col, pt)
        End Function

        ' ---------------------------------------------------------- painting

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim g = e.Graphics
            Dim cols = VisibleColumns()
            Dim rh = RowHeight
            Dim first = Math.Max(0, (-(-_scrollY)) \ rh)
            Dim last = Math.Min(_rows.Count - 1, first + ViewSize.Height \ rh + 1)
            For i = first To last
                Dim node = _rows(i)
                Dim isFocused = node Is _focused
                For ci = 0 To cols.Count - 1
                    DrawCell(g, i, node, cols(ci), ci = 0, isFocused)
                Next
                If _optionsView.ShowIndicator Then
                    Dim r As New Rectangle(0, RowTop(i), IndicatorWidth, rh)
                    g.FillRectangle(SystemBrushes.Control, r)
                    If isFocused Then
                        Dim cy = r.Top + rh \ 2
                        g.FillPolygon(SystemBrushes.ControlText, {New Point(3, cy - 4), New Point(8, cy), New Point(3, cy + 4)})
                    End If
                End If
            Next
            If _optionsView.ShowColumns Then
                Dim hr As New Rectangle(0, 0, ViewSize.Width, HeaderHeight)
                g.FillRectangle(SystemBrushes.Control, hr)
                For Each c In cols
                    Dim r As New Rectangle(c.LayoutLeft + (-_scrollX), 0, c.LayoutWidth, HeaderHeight)
                    ControlPaint.DrawBorder3D(g, r, Border3DStyle.Etched, Border3DSide.Right Or Border3DSide.Bottom)
                    TextRenderer.DrawText(g, c.Caption, Font, Rectangle.Inflate(r, -4, 0), SystemColors.ControlText, TextFormatFlags.VerticalCenter Or TextFormatFlags.Left Or TextFormatFlags.EndEllipsis)
                Next
            End If
            ' Every style other than NoBorder gives the same thin solid line here. DevExpress
            ' draws a different border for each BorderStyles value.
            If _borderStyle <> DevExpress.XtraEditors.Controls.BorderStyles.NoBorder Then
                ControlPaint.DrawBorder(g, ClientRectangle, SystemColors.ControlDark, ButtonBorderStyle.Solid)
            End If
        End Sub

        Private Sub DrawCell(g As Graphics, rowIndex As Integer, node As TreeListNode, col As TreeListColumn, isTreeColumn As Boolean, isFocused As Boolean)
            Dim cell = CellBounds(rowIndex, col)
            Dim textRect = cell
            If isTreeColumn Then
                Dim button, check, image As Rectangle
                TreeParts(node, cell, button, check, image, textRect)
                g.FillRectangle(New SolidBrush(BackColor), Rectangle.FromLTRB(cell.Left, cell.Top, textRect.Left, cell.Bottom))
                If node.HasChildren Then
                    g.FillRectangle(SystemBrushes.Window, button)
                    g.DrawRectangle(SystemPens.ControlDark, button)
                    Dim cy = button.Top + BoxSize \ 2, cx = button.Left + BoxSize \ 2
                    g.DrawLine(SystemPens.ControlText, button.Left + 2, cy, button.Right - 2, cy)
                    If Not node.Expanded Then g.DrawLine(SystemPens.ControlText, cx, button.Top + 2, cx, button.Bottom - 2)
                End If
                If Not check.IsEmpty Then
                    Dim st = If(node.CheckState = CheckState.Checked, ButtonState.Checked, If(node.CheckState = CheckState.Indeterminate, ButtonState.Checked Or ButtonState.Inactive, ButtonState.Normal))
                    ControlPaint.DrawCheckBox(g, check, st Or ButtonState.Flat)
                End If
                If Not image.IsEmpty Then
                    Dim idx = If(isFocused, node.SelectImageIndex, node.ImageIndex)
                    If idx >= 0 AndAlso idx < _selectImageList.Images.Count Then g.DrawImage(_selectImageList.Images(idx), image)
                End If
            End If
            Dim app As New AppearanceObject()
            app.Assign(col.AppearanceCell)
            RaiseEvent NodeCellStyle(Me, New GetCustomNodeCellStyleEventArgs(node, col, app))
            Dim highlight = isFocused AndAlso OptionsSelection.EnableAppearanceFocusedRow AndAlso Focused
            Dim back = If(highlight, SystemColors.Highlight, BackColor)
            Dim fore = If(highlight, SystemColors.HighlightText, If(app.Options.UseForeColor AndAlso Not app.ForeColor.IsEmpty, app.ForeColor, ForeColor))
            Using b As New SolidBrush(back)
                g.FillRectangle(b, textRect)
            End Using
            If Not highlight AndAlso app.Options.UseBackColor AndAlso Not app.BackColor.IsEmpty Then
                Using b As New SolidBrush(app.BackColor)
                    g.FillRectangle(b, textRect)
                End Using
            End If
            Dim value = node.GetValue(col)
            Dim text = GetRowCellDisplayText(node, col)
            Dim args As New CustomDrawNodeCellEventArgs(g, textRect, node, col, text, app)
            RaiseEvent CustomDrawNodeCell(Me, args)
            If Not args.Handled Then
                Dim img = TryCast(value, Image)
                If img IsNot Nothing Then
                    Dim pic = TryCast(col.ColumnEdit, RepositoryItemPictureEdit)
                    Dim align = If(pic Is Nothing, ContentAlignment.MiddleCenter, pic.PictureAlignment)
                    Dim x = If(align = ContentAlignment.MiddleLeft OrElse align = ContentAlignment.TopLeft OrElse align = ContentAlignment.BottomLeft, textRect.Left + 1,
                               If(align = ContentAlignment.MiddleRight OrElse align = ContentAlignment.TopRight OrElse align = ContentAlignment.BottomRight, textRect.Right - img.Width - 1, textRect.Left + (textRect.Width - img.Width) \ 2))
                    Dim state = g.Save()
                    g.SetClip(textRect)
                    g.DrawImage(img, New Rectangle(x, textRect.Top + (textRect.Height - img.Height) \ 2, img.Width, img.Height))
                    g.Restore(state)
                Else
                    Dim flags = TextFormatFlags.EndEllipsis Or TextFormatFlags.NoPrefix
                    Select Case app.TextOptions.HAlignment
                        Case HorzAlignment.Center : flags = flags Or TextFormatFlags.HorizontalCenter
                        Case HorzAlignment.Far : flags = flags Or TextFormatFlags.Right
                        Case Else : flags = flags Or TextFormatFlags.Left
                    End Select
                    Select Case app.TextOptions.VAlignment
                        Case VertAlignment.Top : flags = flags Or TextFormatFlags.Top
                        Case VertAlignment.Bottom : flags = flags Or TextFormatFlags.Bottom
                        Case Else : flags = flags Or TextFormatFlags.VerticalCenter
                    End Select
                    If app.TextOptions.WordWrap = WordWrap.Wrap Then flags = flags Or TextFormatFlags.WordBreak
                    TextRenderer.DrawText(g, args.CellText, If(app.Options.UseFont, app.Font, Font), Rectangle.Inflate(textRect, -2, 0), fore, flags)
                End If
            End If
            Using p As New Pen(Color.FromArgb(40, SystemColors.ControlDark))
                g.DrawLine(p, cell.Left, cell.Bottom - 1, cell.Right, cell.Bottom - 1)
                g.DrawLine(p, cell.Right - 1, cell.Top, cell.Right - 1, cell.Bottom)
            End Using
        End Sub

        ' ---------------------------------------------------------- mouse and keys

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            If Not Focused Then Focus()
            Dim hit = CalcHitInfo(e.Location)
            If e.Button = MouseButtons.Left Then
                Select Case hit.HitInfoType
                    Case HitInfoType.Button
                        hit.Node.Expanded = Not hit.Node.Expanded
                    Case HitInfoType.NodeCheckBox
                        FocusedNode = hit.Node
                        ' Clicking the box sets Checked directly. DevExpress first raises
                        ' BeforeCheckNode, which can change or cancel the new state, and then
                        ' AfterCheckNode; this stub has neither event, and Space below behaves the
                        ' same way.
                        hit.Node.Checked = Not hit.Node.Checked
                    Case HitInfoType.Cell, HitInfoType.SelectImage, HitInfoType.RowIndent, HitInfoType.Row
                        Dim wasFocused = hit.Node Is _focused
                        FocusedNode = hit.Node
                        If hit.HitInfoType = HitInfoType.Cell AndAlso (wasFocused OrElse e.Clicks > 1 OrElse hit.Column.ColumnEdit IsNot Nothing) Then ShowEditor(hit.Node, hit.Column)
                End Select
            ElseIf e.Button = MouseButtons.Right Then
                If hit.Node IsNot Nothing Then FocusedNode = hit.Node
                Dim args As New PopupMenuShowingEventArgs(New TreeListMenu(), hit, e.Location)
                RaiseEvent PopupMenuShowing(Me, args)
                If Not args.Cancel AndAlso args.Menu IsNot Nothing Then args.Menu.ShowPopup(Me, e.Location)
            End If
        End Sub

        Protected Overrides Sub OnMouseDoubleClick(e As MouseEventArgs)
            MyBase.OnMouseDoubleClick(e)
            Dim hit = CalcHitInfo(e.Location)
            If hit.Node IsNot Nothing AndAlso hit.Node.HasChildren AndAlso hit.HitInfoType <> HitInfoType.Cell AndAlso hit.HitInfoType <> HitInfoType.Button Then
                hit.Node.Expanded = Not hit.Node.Expanded
            End If
        End Sub

        Protected Overrides Function IsInputKey(keyData As Keys) As Boolean
            Select Case keyData And Keys.KeyCode
                Case Keys.Up, Keys.Down, Keys.Left, Keys.Right, Keys.Space, Keys.F2
                    Return True
            End Select
            Return MyBase.IsInputKey(keyData)
        End Function

        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            If e.Handled Then Return
            Dim i = If(_focused Is Nothing, -1, _rows.IndexOf(_focused))
            ' Only the keys listed here are handled. Home, End, PageUp and PageDown, which move
            ' the focus in DevExpress, fall to Case Else and do nothing.
            Select Case e.KeyCode
                Case Keys.Down
                    If i + 1 < _rows.Count Then FocusedNode = _rows(i + 1)
                Case Keys.Up
                    If i > 0 Then FocusedNode = _rows(i - 1)
                Case Keys.Right
                    If _focused IsNot Nothing AndAlso _focused.HasChildren Then _focused.Expanded = True
                Case Keys.Left
                    If _focused IsNot Nothing Then
                        If _focused.Expanded Then
                            _focused.Expanded = False
                        ElseIf _focused.ParentNode IsNot Nothing Then
                            FocusedNode = _focused.ParentNode
                        End If
                    End If
                Case Keys.Space
                    If _focused IsNot Nothing AndAlso _optionsView.CheckBoxStyle = DefaultNodeCheckBoxStyle.Check Then _focused.Checked = Not _focused.Checked
                Case Keys.F2, Keys.Enter
                    Dim cols = VisibleColumns()
                    ' This stub keeps no focused column, so F2 and Enter always open the editor on
                    ' the first visible column. DevExpress opens it on the FocusedColumn instead.
                    If _focused IsNot Nothing AndAlso cols.Count > 0 Then ShowEditor(_focused, cols(0))
                Case Else
                    Return
            End Select
            e.Handled = True
        End Sub

        Protected Overrides Sub OnGotFocus(e As EventArgs)
            MyBase.OnGotFocus(e)
            Invalidate()
        End Sub

        Protected Overrides Sub OnLostFocus(e As EventArgs)
            MyBase.OnLostFocus(e)
            Invalidate()
        End Sub

        ' ---------------------------------------------------------- in-place editing

        Private Sub ShowEditor(node As TreeListNode, col As TreeListColumn)
            ' The editor opens without raising ShowingEditor (which in DevExpress can cancel) or
            ' ShownEditor. ShowButtonMode on the tree or the column is never consulted.
            If node Is Nothing OrElse col Is Nothing Then Return
            If Not col.OptionsColumn.AllowEdit OrElse col.OptionsColumn.ReadOnly OrElse Not col.OptionsColumn.AllowFocus Then Return
            If TypeOf col.ColumnEdit Is RepositoryItemPictureEdit Then Return
            CloseEditor(True)
            Dim item = If(col.ColumnEdit, DirectCast(_defaultEditor, RepositoryItem))
            Dim ed = item.CreateEditor()
            _editor = ed
            _editorNode = node
            _editorColumn = col
            DirectCast(ed, IRepositoryEditor).EditValue = node.GetValue(col)
            PlaceEditor()
            Controls.Add(ed)
            AddHandler ed.KeyDown, AddressOf Editor_KeyDown
            AddHandler ed.Leave, AddressOf Editor_Leave
            ed.Focus()
        End Sub

        Private Sub PlaceEditor()
            If _editor Is Nothing Then Return
            Dim i = _rows.IndexOf(_editorNode)
            If i < 0 Then
                CloseEditor(True)
                Return
            End If
            Dim r = CellBounds(i, _editorColumn)
            If VisibleColumns().IndexOf(_editorColumn) = 0 Then
                Dim button, check, image, text As Rectangle
                TreeParts(_editorNode, r, button, check, image, text)
                r = text
            End If
            _editor.Bounds = r
        End Sub

        Private Sub Editor_KeyDown(sender As Object, e As KeyEventArgs)
            If e.KeyCode = Keys.Enter Then
                CloseEditor(True)
                Focus()
                e.Handled = True
            ElseIf e.KeyCode = Keys.Escape Then
                CloseEditor(False)
                Focus()
                e.Handled = True
            End If
        End Sub

        Private Sub Editor_Leave(sender As Object, e As EventArgs)
            If sender Is _editor Then BeginInvoke(New Action(Sub() If sender Is _editor AndAlso Not _editor.ContainsFocus Then CloseEditor(True)))
        End Sub

        ''' <summary>Writes the open editor's value into its cell (the editor stays open).</summary>
        Public Sub PostEditor()
            If _editor Is Nothing OrElse _editorNode Is Nothing Then Return
            ' The value is written with SetValue alone. DevExpress validates it first
            ' (ValidatingEditor) and raises CellValueChanging and CellValueChanged, none of which
            ' exist in this stub.
            _editorNode.SetValue(_editorColumn, DirectCast(_editor, IRepositoryEditor).EditValue)
        End Sub

        Private Sub CloseEditor(post As Boolean)
            If _editor Is Nothing Then Return
            If post Then PostEditor()
            Dim ed = _editor
            _editor = Nothing
            _editorNode = Nothing
            _editorColumn = Nothing
            RemoveHandler ed.KeyDown, AddressOf Editor_KeyDown
            RemoveHandler ed.Leave, AddressOf Editor_Leave
            Controls.Remove(ed)
            ed.Dispose()
            Invalidate()
        End Sub

        ' ---------------------------------------------------------- column widths

        ''' <summary>Sizes each visible column to its widest text (caption or cell).</summary>
        Public Sub BestFitColumns()
            Dim cols = VisibleColumns()
            Dim all As New List(Of TreeListNode)
            CollectAll(_nodes, all)
            Using g = CreateGraphics()
                For ci = 0 To cols.Count - 1
                    Dim c = cols(ci)
                    Dim w = TextRenderer.MeasureText(g, c.Caption, Font).Width + 12
                    For Each n In all
                        Dim extra = If(ci = 0, (n.Level + 1) * _treeLevelWidth + If(_optionsView.CheckBoxStyle = DefaultNodeCheckBoxStyle.Check, CheckSize + 3, 0) + If(_selectImageList IsNot Nothing, _selectImageList.ImageSize.Width + 3, 0), 0)
                        Dim img = TryCast(n.GetValue(c), Image)
                        Dim cw = If(img IsNot Nothing, img.Width + 4, TextRenderer.MeasureText(g, GetRowCellDisplayText(n, c), Font).Width + 8)
                        w = Math.Max(w, cw + extra)
                    Next
                    c.Width = w
                Next
            End Using
        End Sub

        Private Shared Sub CollectAll(list As TreeListNodes, all As List(Of TreeListNode))
            For Each n In list
                all.Add(n)
                CollectAll(n.Nodes, all)
            Next
        End Sub

        ' ---------------------------------------------------------- initialization

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            BeginUpdateInternal()
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            EndUpdateInternal()
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then
                ToolTipController = Nothing
                CloseEditor(False)
                _defaultEditor.Dispose()
            End If
            MyBase.Dispose(disposing)
        End Sub
    End Class

End Namespace
