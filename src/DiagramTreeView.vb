' A GoView that lays a tree document out vertically and lets nodes be expanded, collapsed and
' flashed. The constructor sets the link prototype, starts the flash timer, configures the tree
' layout from the document's roots and stops undo recording. The expand and collapse routines walk
' NodesOut recursively, switching node and link visibility, the expand/collapse image and the
' ExpandedNodes flag, and pass a detail mode to each node. Flashing toggles the selection of tree
' nodes on each timer tick until TimerFlashCount reaches 20. A right-click with nothing selected
' raises ShowContextMenuEvent for the host to handle.
Imports Northwoods.Go
Imports Northwoods.Go.Layout

Friend Class DiagramTreeView
    Inherits GoView


    Friend Event ShowContextMenuEvent()

    ''' <summary>
    ''' Lets other code raise the same event a right-click raises, so menus opened either way go
    ''' through one handler.
    ''' </summary>
    Friend Sub ShowContextMenu()
        RaiseEvent ShowContextMenuEvent()
    End Sub

    Protected Overrides Sub OnMouseDown(ByVal evt As System.Windows.Forms.MouseEventArgs)
        ' Base handling runs first, so the Selection.Count test below sees any selection change
        ' caused by this click.
        MyBase.OnMouseDown(evt)
        'Added test so menu is shown only when nothing is selected.

        If evt.Button = System.Windows.Forms.MouseButtons.Right Then
            If Selection.Count = 0 Then
                RaiseEvent ShowContextMenuEvent()
            End If
        End If
    End Sub

    Public Sub New()
        MyBase.New()
        NewLinkPrototype = New DiagramTreeNodeLink

        ' The timer runs from construction at 500 ms. With TimerFlashCount starting at 0, the
        ' first 20 ticks (about 10 seconds) toggle the selection.
        TimerFlash.Enabled = True
        TimerFlash.Interval = 500
        AddHandler TimerFlash.Tick, AddressOf TimerFlashTick

        Dim Node As DiagramTreeNode
        For Each Node In Doc.Roots
            NewLayout.Roots.Add(Node)
        Next

        ' Vertical arrangement with no compaction, rows packed with zero spacing and siblings 8
        ' units apart; only roots get the tree style.
        NewLayout.Alignment = GoLayoutTreeAlignment.Start
        NewLayout.Arrangement = GoLayoutTreeArrangement.Vertical
        NewLayout.Compaction = GoLayoutTreeCompaction.None
        NewLayout.Style = GoLayoutTreeStyle.RootOnly
        NewLayout.Angle = 0
        NewLayout.RowSpacing = 0
        NewLayout.NodeSpacing = 8

        Doc.AddTree(Nothing, "")
        'Do not record to the undo manager when interacting with this view:
        Doc.SkipsUndoManager = True
        'Draw with high quality:
        CompositingQuality = Drawing2D.CompositingQuality.HighQuality
        InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
    End Sub

    Protected Overrides Sub OnSelectionFinished(e As EventArgs)
        MyBase.OnSelectionFinished(e)
    End Sub

#Region " TimerFlash "
    Friend Property TimerFlash As New Timer()
    Friend Property TimerFlashCount As Integer
    Friend Property NewLayout As New GoLayoutTree()
    ''' <summary>
    ''' Holds the nodes removed from the selection during an "off" phase; being non-empty means the
    ''' next tick must restore them.
    ''' </summary>
    Friend Property TimerFlashNodes As New List(Of DiagramTreeNode)

    ''' <summary>
    ''' Alternates the state: one tick moves the selected tree nodes into TimerFlashNodes and clears
    ''' the selection, and the next tick puts them back. Ticks 0 to 19 give 10 off/on pairs, ending
    ''' with a restore on tick 19. After that, each tick only restores pending nodes, so the
    ''' selection is never left empty. Flashing resumes only if TimerFlashCount is set back below
    ''' 20.
    ''' </summary>
    Sub TimerFlashTick(o As Object, e As EventArgs)
        If TimerFlashCount < 20 Then
            If TimerFlashNodes.Count > 0 Then
                For Each item In TimerFlashNodes
                    Selection.Add(item)
                Next
                TimerFlashNodes.Clear()
            Else
                ' Copies the nodes out before Selection.Clear, because the selection cannot change
                ' while it is being enumerated. Selected items that are not DiagramTreeNode are
                ' cleared but never restored.
                For Each item In Selection
                    If TypeOf item Is DiagramTreeNode Then
                        TimerFlashNodes.Add(item)
                    End If
                Next
                Selection.Clear()
            End If
            TimerFlashCount = TimerFlashCount + 1
        Else
            If TimerFlashNodes.Count > 0 Then
                For Each item In TimerFlashNodes
                    Selection.Add(item)
                Next
                TimerFlashNodes.Clear()
            End If
        End If
    End Sub
#End Region

    Public Overrides Function CreateDocument() As GoDocument
        ' Doc depends on this: the document is always a DiagramTreeDoc tied to this view, so the
        ' CType in Doc succeeds.
        Return New DiagramTreeDoc(Me)
    End Function

    Public ReadOnly Property Doc() As DiagramTreeDoc
        Get
            Return CType(Me.Document, DiagramTreeDoc)
        End Get
    End Property

    ''' <summary>
    ''' Hides the whole subtree depth-first. Each child is forced to Collapse detail no matter what
    ''' mode is passed, then its own descendants are hidden before it is.
    ''' </summary>
    Public Sub CollapseNodes(ByVal node As DiagramTreeNode, ByVal ExpandorCollapseDetail As DiagramTreeNode.ExpandOrCollapseDetailEnum)

        For Each Link As DiagramTreeNodeLink In node.DestinationLinks
            Link.Visible = False
        Next

        node.ExpandedNodes = False
        For Each DiagramTreeNode As DiagramTreeNode In node.NodesOut
            ' An exception from one child is discarded, so the remaining siblings are still
            ' collapsed.
            Try
                DiagramTreeNode.ExpandorCollapseDetail(DiagramTreeNode.ExpandOrCollapseDetailEnum.Collapse)

                If node.NodesOut.Count > 0 Then
                    CollapseNodes(DiagramTreeNode, ExpandorCollapseDetail)
                    DiagramTreeNode.Visible = False
                    node.ImageExpandCollapseNodes.Image = My.Resources.aft16_plus_dia
                Else
                    node.ImageExpandCollapseNodes.Image = Nothing
                End If
                DiagramTreeNode.ExpandedDetail = False
                DiagramTreeNode.ExpandedNodes = False
            Catch ex As Exception
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Opens one level only: direct children become visible with the given detail, and
    ''' grandchildren keep their current visibility.
    ''' </summary>
    Public Sub ExpandSingleNode(ByVal node As DiagramTreeNode, ByVal ExpandorCollapseDetail As DiagramTreeNode.ExpandOrCollapseDetailEnum)
        For Each Link As DiagramTreeNodeLink In node.DestinationLinks
            Link.Visible = True
        Next
        If node.NodesOut.Count > 0 Then
            For Each DiagramTreeNode As DiagramTreeNode In node.NodesOut
                DiagramTreeNode.Visible = True
                DiagramTreeNode.ExpandorCollapseDetail(ExpandorCollapseDetail)
            Next
            node.ImageExpandCollapseNodes.Image = My.Resources.aft16_minus_dia
            node.ExpandedNodes = True
        Else
            node.ImageExpandCollapseNodes.Image = Nothing
            node.ExpandedNodes = False
        End If
    End Sub
    ''' <summary>
    ''' Acts only on visible root-level nodes. Each root also gets the detail mode applied to itself
    ''' after its subtree is handled.
    ''' </summary>
    Public Sub ExpandCollapseNodesAll(ByVal Expand As Boolean, ByVal ExpandorCollapseDetail As DiagramTreeNode.ExpandOrCollapseDetailEnum)

        For Each DiagramTreeNode As DiagramTreeNode In Doc.DiagramTreeNodes
            If DiagramTreeNode.TreeLevel = NodeLevel.LevelRoot And DiagramTreeNode.Visible Then
                If Expand = True Then
                    ExpandNodes(DiagramTreeNode, ExpandorCollapseDetail)
                Else
                    CollapseNodes(DiagramTreeNode, ExpandorCollapseDetail)
                End If
                DiagramTreeNode.ExpandorCollapseDetail(ExpandorCollapseDetail)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Recurses before making each child visible, so the whole subtree is expanded bottom-up. Leaf
    ''' nodes lose the expand/collapse image and report ExpandedNodes False.
    ''' </summary>
    Public Sub ExpandNodes(ByVal node As DiagramTreeNode, ByVal ExpandorCollapseDetail As DiagramTreeNode.ExpandOrCollapseDetailEnum)
        If node.NodesOut.Count > 0 Then
            For Each DiagramTreeNode As DiagramTreeNode In node.NodesOut
                ExpandNodes(DiagramTreeNode, ExpandorCollapseDetail)
                DiagramTreeNode.Visible = True
                DiagramTreeNode.ExpandorCollapseDetail(ExpandorCollapseDetail)
            Next
            For Each Link As DiagramTreeNodeLink In node.DestinationLinks
                Link.Visible = True
            Next
            node.ImageExpandCollapseNodes.Image = My.Resources.aft16_minus_dia
            node.ExpandedNodes = True
        Else
            node.ImageExpandCollapseNodes.Image = Nothing
            node.ExpandedNodes = False
        End If
    End Sub

    Public Sub ExpandCollapseNode(ByVal node As DiagramTreeNode, ByVal ExpandorCollapseDetail As DiagramTreeNode.ExpandOrCollapseDetailEnum)

        ' Uses the first child's visibility as the current state. A node with no children goes to
        ' ExpandSingleNode, which only clears its image and flag.
        If node.NodesOut.Count > 0 AndAlso node.NodesOut(0).Visible = True Then
            CollapseNodes(node, ExpandorCollapseDetail)
        Else
            ExpandSingleNode(node, ExpandorCollapseDetail)
        End If

    End Sub

End Class
