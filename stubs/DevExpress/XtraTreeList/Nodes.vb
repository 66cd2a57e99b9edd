' Stand-in for DevExpress.XtraTreeList.Nodes: TreeListNode (one row of a TreeList: a value per
' column, child nodes, check state, images, expanded state) and TreeListNodes, the child list of
' a node or the root list of a tree.
Imports System.ComponentModel
Imports DevExpress.XtraTreeList.Columns

Namespace DevExpress.XtraTreeList.Nodes

    Public Class TreeListNodes
        Inherits System.Collections.ObjectModel.Collection(Of TreeListNode)

        Private ReadOnly _tree As TreeList
        Private ReadOnly _parent As TreeListNode

        Friend Sub New(tree As TreeList, parent As TreeListNode)
            _tree = tree
            _parent = parent
        End Sub

        Public ReadOnly Property TreeList As TreeList
            Get
                Return _tree
            End Get
        End Property

        Public ReadOnly Property ParentNode As TreeListNode
            Get
                Return _parent
            End Get
        End Property

        ''' <summary>Adds a node: an array gives one value per column, any other value the first column's.</summary>
        Public Overloads Function Add(nodeData As Object) As TreeListNode
            Dim n = _tree.CreateNode(nodeData)
            Add(n)
            Return n
        End Function

        Protected Overrides Sub InsertItem(index As Integer, item As TreeListNode)
            item.ParentNodeValue = _parent
            item.Owner = Me
            MyBase.InsertItem(index, item)
            _tree.RefreshView()
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            Dim n = Me(index)
            _tree.OnNodeRemoving(n)
            MyBase.RemoveItem(index)
            n.Owner = Nothing
            n.ParentNodeValue = Nothing
            _tree.RefreshView()
        End Sub

        ''' <summary>Removes every node; a focus inside them moves to the parent node (none at the root).</summary>
        Protected Overrides Sub ClearItems()
            Dim removed = Me.ToArray()
            _tree.OnNodesClearing(removed, _parent)
            For Each n In removed
                n.Owner = Nothing
                n.ParentNodeValue = Nothing
            Next
            MyBase.ClearItems()
            _tree.RefreshView()
        End Sub
    End Class

    ''' <summary>One row of a TreeList.</summary>
    Public Class TreeListNode
        Private ReadOnly _tree As TreeList
        Private ReadOnly _values As New List(Of Object)
        Private ReadOnly _nodes As TreeListNodes
        Private _expanded As Boolean
        Private _checkState As CheckState = CheckState.Unchecked
        Private _imageIndex As Integer = -1
        Private _selectImageIndex As Integer = -1
        Private _stateImageIndex As Integer = -1
        Friend Owner As TreeListNodes
        Friend ParentNodeValue As TreeListNode

        Friend Sub New(tree As TreeList, id As Integer)
            _tree = tree
            Me.Id = id
            _nodes = New TreeListNodes(tree, Me)
        End Sub

        ''' <summary>The node's number, in order of creation.</summary>
        Public ReadOnly Property Id As Integer

        Public ReadOnly Property TreeList As TreeList
            Get
                Return _tree
            End Get
        End Property

        Public ReadOnly Property Nodes As TreeListNodes
            Get
                Return _nodes
            End Get
        End Property

        Public ReadOnly Property ParentNode As TreeListNode
            Get
                Return ParentNodeValue
            End Get
        End Property

        Public ReadOnly Property HasChildren As Boolean
            Get
                Return _nodes.Count > 0
            End Get
        End Property

        ''' <summary>Depth in the tree: 0 for a root node.</summary>
        Public ReadOnly Property Level As Integer
            Get
                Dim l = 0
                Dim p = ParentNodeValue
                While p IsNot Nothing
                    l += 1
                    p = p.ParentNodeValue
                End While
                Return l
            End Get
        End Property

        Public Property Tag As Object

        ' ---------------------------------------------------------- values

        Private Function IndexOf(columnID As Object) As Integer
            If columnID Is Nothing Then Return -1
            Dim col = TryCast(columnID, TreeListColumn)
            If col IsNot Nothing Then Return col.AbsoluteIndex
            If TypeOf columnID Is String Then
                Dim c = _tree.Columns.Item(CStr(columnID))
                Return If(c Is Nothing, -1, c.AbsoluteIndex)
            End If
            If TypeOf columnID Is Integer OrElse TypeOf columnID Is Short OrElse TypeOf columnID Is Long Then Return CInt(columnID)
            Return -1
        End Function

        ''' <summary>The value of a column (given as the column, its field name or its index).</summary>
        Public Function GetValue(columnID As Object) As Object
            Dim i = IndexOf(columnID)
            If i < 0 OrElse i >= _values.Count Then Return Nothing
            Return _values(i)
        End Function

        Public Sub SetValue(columnID As Object, value As Object)
            Dim i = IndexOf(columnID)
            If i < 0 Then Return
            While _values.Count <= i
                _values.Add(Nothing)
            End While
            _values(i) = value
            _tree.Invalidate()
        End Sub

        Default Public Property Item(columnID As Object) As Object
            Get
                Return GetValue(columnID)
            End Get
            Set(value As Object)
                SetValue(columnID, value)
            End Set
        End Property

        Friend Sub SetData(nodeData As Object)
            _values.Clear()
            Dim arr = TryCast(nodeData, Object())
            If arr IsNot Nothing Then
                _values.AddRange(arr)
            ElseIf nodeData IsNot Nothing Then
                _values.Add(nodeData)
            End If
        End Sub

        ' ---------------------------------------------------------- state

        Public Property Expanded As Boolean
            Get
                Return _expanded
            End Get
            Set(value As Boolean)
                ' Only RefreshView follows the change here. DevExpress also raises BeforeExpand or
                ' BeforeCollapse, which can cancel, and then AfterExpand or AfterCollapse; this
                ' stub's TreeList declares none of these events.
                If _expanded = value Then Return
                _expanded = value
                _tree.RefreshView()
            End Set
        End Property

        Public Sub Expand()
            Expanded = True
        End Sub

        ''' <summary>Expands this node and every node under it.</summary>
        Public Sub ExpandAll()
            _tree.BeginUpdateInternal()
            SetExpandedDeep(Me, True)
            _tree.EndUpdateInternal()
        End Sub

        Friend Shared Sub SetExpandedDeep(n As TreeListNode, value As Boolean)
            n._expanded = value
            For Each c In n.Nodes
                SetExpandedDeep(c, value)
            Next
        End Sub

        Public Property CheckState As CheckState
            Get
                Return _checkState
            End Get
            Set(value As CheckState)
                If _checkState = value Then Return
                _checkState = value
                _tree.OnNodeChanged(Me, NodeChangeTypeEnum.CheckedState)
            End Set
        End Property

        Public Property Checked As Boolean
            Get
                Return _checkState = CheckState.Checked
            End Get
            Set(value As Boolean)
                CheckState = If(value, CheckState.Checked, CheckState.Unchecked)
            End Set
        End Property

        ''' <summary>Checks this node and every node under it.</summary>
        Public Sub CheckAll()
            Checked = True
            For Each c In _nodes
                c.CheckAll()
            Next
        End Sub

        ''' <summary>Image (from the tree's SelectImageList) shown while the node is not focused.</summary>
        Public Property ImageIndex As Integer
            Get
                Return _imageIndex
            End Get
            Set(value As Integer)
                _imageIndex = value
                _tree.Invalidate()
            End Set
        End Property

        ''' <summary>Image (from the tree's SelectImageList) shown while the node is focused.</summary>
        Public Property SelectImageIndex As Integer
            Get
                Return _selectImageIndex
            End Get
            Set(value As Integer)
                _selectImageIndex = value
                _tree.Invalidate()
            End Set
        End Property

        ''' <summary>Index of the node's state image (-1: none); kept with the node.</summary>
        Public Property StateImageIndex As Integer
            Get
                Return _stateImageIndex
            End Get
            Set(value As Integer)
                ' The index is only stored here, because this stub has no StateImageList and never
                ' draws a state image. DevExpress draws that image from the tree's StateImageList.
                _stateImageIndex = value
                _tree.Invalidate()
            End Set
        End Property
    End Class

End Namespace
