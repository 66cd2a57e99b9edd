' Turns WinForms TreeViews into a left-to-right tree diagram in a GoDiagram document, and lays
' out, expands, selects and zooms its nodes. AddTree copies each tree into DiagramTreeNode objects
' joined through NodesIn/NodesOut and hidden links, and records the widest label per level in
' MaxWidths. SetParents builds ancestor maps from those lists, which AddPipes and AddNodes then
' read. AddPipes adds a Pipes branch, and AddNodes styles each node and places it in its column.
' Layout stacks the visible nodes vertically and rebuilds the links. SetClearAll and SetExpanded
' save expansion state by Path before a rebuild and restore it afterwards.
Option Strict Off
Option Explicit On

Imports System.Collections.Generic
Imports Northwoods.Go
<Serializable()> Friend Class DiagramTreeDoc
    Inherits GoDocument
    ''' <summary>
    ''' The view that hosts this document: its flash timer, selection, zoom and expand commands are
    ''' all driven from here.
    ''' </summary>
    Friend Property DiagramTreeViewParent As DiagramTreeView
    ''' <summary>
    ''' Every node built by AddTree and AddPipes, in insertion order; AddNodes, SetParents and
    ''' Layout all iterate this list.
    ''' </summary>
    Friend Property DiagramTreeNodes As List(Of DiagramTreeNode) = New List(Of DiagramTreeNode)
    ''' <summary>
    ''' Snapshot of the visible nodes from before the last SetClearAll, keyed by Path; SetExpanded
    ''' copies their expansion flags onto the rebuilt nodes.
    ''' </summary>
    Friend Property DiagramTreeNodesKeyedSaved As New SortedDictionary(Of String, DiagramTreeNode)
    ''' <summary>
    ''' Current nodes keyed by Path, rebuilt by SetExpanded; where two nodes share a Path, only the
    ''' first is kept.
    ''' </summary>
    Friend Property DiagramTreeNodesKeyed As New SortedDictionary(Of String, DiagramTreeNode)
    ''' <summary>
    ''' When True, every node at a level gets that level's MaxWidths width; when False, each node is
    ''' sized to its own text.
    ''' </summary>
    Friend Property NodesSameWidth As Boolean = True
    ''' <summary>
    ''' Widest measured label per level, with index 0 for the root and 1 to 4 for the levels below
    ''' it; AddNodes adds the margin and uses these as column widths and offsets.
    ''' </summary>
    Dim MaxWidths(5) As Single
    ''' <summary>
    ''' Maps a node's KeyUnique to its direct parents, one per node type.
    ''' </summary>
    Dim NodeParentsImmediate As New Dictionary(Of String, Dictionary(Of DiagramTreeNodeTypeEnum, DiagramTreeNode))
    ''' <summary>
    ''' Maps a node's KeyUnique to its ancestors along the first-parent chain, one per node type,
    ''' keeping the nearest of each type.
    ''' </summary>
    Dim NodeParents As New Dictionary(Of String, Dictionary(Of DiagramTreeNodeTypeEnum, DiagramTreeNode))
    Sub New(ParentTree As DiagramTreeView)
        ' Turns off interactive linking, so the only links are the ones MakeLink creates.
        AllowLink = False
        DiagramTreeViewParent = ParentTree
    End Sub
    ''' <summary>
    ''' Saves the visible nodes by Path, resets column widths, and empties both the document and the
    ''' node list so the tree can be rebuilt.
    ''' </summary>
    Public Sub SetClearAll()
        Dim key As String
        DiagramTreeNodesKeyedSaved.Clear()
        ' DiagramTreeNodesKeyed still holds the nodes from the last SetExpanded, so the snapshot
        ' comes from the tree as it was last shown.
        For Each key In DiagramTreeNodesKeyed.Keys
            If DiagramTreeNodesKeyed(key).Visible Then
                DiagramTreeNodesKeyedSaved.Add(key, DiagramTreeNodesKeyed(key))
            End If
        Next
        Dim i As Integer
        ' Resets all six entries to 200, so a rebuilt column is never narrower than 200 before the
        ' margin is added. The reset also matters because AddNodes adds 54 to every entry on each
        ' call.
        For i = 0 To MaxWidths.GetUpperBound(0)
            MaxWidths(i) = 200
        Next
        Clear()
        DiagramTreeNodes.Clear()
    End Sub
    ''' <summary>
    ''' Stops the flash timer first, so it is not running while the document's objects are removed.
    ''' </summary>
    Public Overrides Sub Clear()
        DiagramTreeViewParent.TimerFlash.Stop()
        MyBase.Clear()
    End Sub
    ''' <summary>
    ''' Collapses the whole tree, then reveals node, parentnode and every other node with the same
    ''' type and base text as parentnode. It selects and flashes them all and zooms to fit their
    ''' combined bounds.
    ''' </summary>
    Friend Sub SelectandShowNodes(node As DiagramTreeNode, parentnode As DiagramTreeNode)
        Dim nodeSelected As List(Of DiagramTreeNode) = New List(Of DiagramTreeNode)
        Dim n2 As DiagramTreeNode
        Dim smallestLeft As Single
        Dim largestRight As Single
        Dim largestBottom As Single
        Dim smallestTop As Single
        Dim x As PointF
        Dim r As RectangleF
        Dim zoom As Single
        Dim w As Single
        Dim h As Single
        DiagramTreeViewParent.Selection.Clear()
        ' Removes every object from the document; the later Layout call adds the nodes and links
        ' back with their new visibility and positions.
        Clear()
        DiagramTreeViewParent.TimerFlashNodes.Clear()
        DiagramTreeViewParent.ExpandCollapseNodesAll(False, DiagramTreeNode.ExpandOrCollapseDetailEnum.Collapse)
        nodeSelected.Add(node)
        ExpandNodeParents(node)
        nodeSelected.Add(parentnode)
        ExpandNodeParents(parentnode)
        For Each n2 In DiagramTreeNodes
            ' Matches on TreeNodeType and on text ignoring case and any trailing "(...)" suffix.
            ' parentnode itself passes this test.
            If parentnode.TreeNodeType = n2.TreeNodeType And CompareNodeText(parentnode, n2) Then
                ' Matches whose Path starts with "Pipes" are left out, so only matches elsewhere
                ' in the tree join the selection.
                If n2.Path.StartsWith("Pipes") Then

                Else
                    nodeSelected.Add(n2)
                    ExpandNodeParents(n2)
                End If
            End If
        Next
        ' Layout must run before the bounds loop, because it assigns the Top values that loop
        ' reads.
        Layout()
        For Each n2 In nodeSelected
            DiagramTreeViewParent.Selection.Add(n2)
            DiagramTreeViewParent.TimerFlashNodes.Add((n2))
        Next
        DiagramTreeViewParent.TimerFlash.Start()
        DiagramTreeViewParent.TimerFlashCount = 0
        ' The minimums start at Single.MaxValue and the maximums at 0, so the first node always
        ' sets all four edges.
        smallestTop = Single.MaxValue
        smallestLeft = Single.MaxValue
        For Each n2 In nodeSelected
            If n2.Left < smallestLeft Then smallestLeft = n2.Left
            If n2.Top < smallestTop Then smallestTop = n2.Top
            If n2.Right > largestRight Then largestRight = n2.Right
            If n2.Bottom > largestBottom Then largestBottom = n2.Bottom
        Next
        ComputeBounds()
        r = New RectangleF(smallestLeft, smallestTop, largestRight - smallestLeft, largestBottom - smallestTop)
        x = Centerf(r)
        ' Zoom is the smaller of the view-to-bounds ratios, shrunk to 90% and capped at 1.
        ' Example: a 1000x600 view and 500x1000 bounds give w=2 and h=0.6, so zoom=0.54, and the
        ' view is centred on the bounds.
        w = DiagramTreeViewParent.Width / (largestRight - smallestLeft)
        h = DiagramTreeViewParent.Height / (largestBottom - smallestTop)
        If w < h Then
            zoom = w
        Else
            zoom = h
        End If
        zoom = zoom * 0.9
        If zoom > 1 Then zoom = 1
        DiagramTreeViewParent.RescaleWithCenter(zoom, x)
    End Sub
    ''' <summary>
    ''' Follows the first parent of each node up to the root, expands each ancestor from the root
    ''' downward, then opens the node's own detail so it shows.
    ''' </summary>
    Public Sub ExpandNodeParents(node As DiagramTreeNode)
        Dim ndlist As New List(Of DiagramTreeNode)
        Dim nd, n2 As DiagramTreeNode
        nd = Nothing
        If node.NodesIn.Count > 0 Then
            nd = node.NodesIn(0)
        End If
        While Not nd Is Nothing
            ' Inserting at index 0 reverses the upward walk, so the list runs from the root down
            ' to the immediate parent.
            ndlist.Insert(0, nd)
            If nd.NodesIn.Count > 0 Then
                nd = nd.NodesIn.Item(0)
            Else
                nd = Nothing
            End If
        End While
        For Each n2 In ndlist
            DiagramTreeViewParent.ExpandSingleNode(n2, DiagramTreeNode.ExpandOrCollapseDetailEnum.Collapse)
        Next
        node.ExpandorCollapseDetail(DiagramTreeNode.ExpandOrCollapseDetailEnum.Expand)
    End Sub
    ''' <summary>
    ''' Compares two nodes' texts case-insensitively after dropping everything from the last "("
    ''' onward. Example: "Pump (Main) (2)" becomes "PUMP (MAIN)" and matches "pump (main)".
    ''' </summary>
    Public Function CompareNodeText(node1 As DiagramTreeNode, node2 As DiagramTreeNode)
        Dim t1, t2 As String
        If node1.Text.Contains("(") Then
            t1 = node1.Text.Substring(0, node1.Text.LastIndexOf("(")).Trim.ToUpper
        Else
            t1 = node1.Text.Trim.ToUpper
        End If
        If node2.Text.Contains("(") Then
            t2 = node2.Text.Substring(0, node2.Text.LastIndexOf("(")).Trim.ToUpper
        Else
            t2 = node2.Text.Trim.ToUpper
        End If
        If t1 = t2 Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Rebuilds the Path index from the current nodes, then reapplies the expanded-children and
    ''' expanded-detail flags saved by SetClearAll to nodes whose Path still exists. Saved paths
    ''' with no match are skipped.
    ''' </summary>
    Public Sub SetExpanded()
        Dim n, k As String
        Dim dnd As DiagramTreeNode
        DiagramTreeNodesKeyed.Clear()
        For Each dnd In DiagramTreeNodes
            k = dnd.Path
            If DiagramTreeNodesKeyed.ContainsKey(k) Then

            Else
                DiagramTreeNodesKeyed.Add(k, dnd)
            End If
        Next dnd
        ' Only nodes that were visible at save time are in the snapshot, so hidden nodes keep
        ' their freshly built collapsed state.
        For Each n In DiagramTreeNodesKeyedSaved.Keys
            If DiagramTreeNodesKeyedSaved(n).ExpandedNodes = True Then
                If DiagramTreeNodesKeyed.ContainsKey(n) Then DiagramTreeViewParent.ExpandSingleNode(DiagramTreeNodesKeyed(n), DiagramTreeNode.ExpandOrCollapseDetailEnum.None)
            End If
            If DiagramTreeNodesKeyedSaved(n).ExpandedDetail = True Then
                If DiagramTreeNodesKeyed.ContainsKey(n) Then DiagramTreeNodesKeyed(n).ExpandorCollapseDetail(DiagramTreeNodesKeyedSaved(n).ExpandedDetail)
            End If
        Next
        ' Repaints the views so the restored expansion shows.
        Me.InvalidateViews()
    End Sub
    ''' <summary>
    ''' Builds the ancestor maps NodeParents and NodeParentsImmediate from the NodesIn lists, and
    ''' empties Roots. It must run after the nodes are in DiagramTreeNodes and before AddPipes and
    ''' AddNodes, which read these maps.
    ''' </summary>
    Public Sub SetParents()
        Dim ip, n3 As DiagramTreeNode
        Dim t As Dictionary(Of DiagramTreeNodeTypeEnum, DiagramTreeNode)
        NodeParents.Clear()
        NodeParentsImmediate.Clear()
        Roots.Clear()
        For Each n3 In DiagramTreeNodes
            If n3.NodesIn.Count > 0 Then
                ip = n3.NodesIn(0)
                ' Walks up the first-parent chain to the root. Because an existing type is never
                ' overwritten, the nearest ancestor of each type is kept.
                While Not ip Is Nothing
                    If NodeParents.ContainsKey(n3.KeyUnique) Then
                        t = NodeParents.Item(n3.KeyUnique)
                        If t.ContainsKey(ip.TreeNodeType) Then

                        Else
                            t.Add(ip.TreeNodeType, ip)
                        End If
                        If NodeParents.ContainsKey(n3.KeyUnique) Then

                        Else
                            NodeParents.Add(n3.KeyUnique, t)
                        End If
                    Else
                        t = New Dictionary(Of DiagramTreeNodeTypeEnum, DiagramTreeNode)
                        t.Add(ip.TreeNodeType, ip)
                        NodeParents.Add(n3.KeyUnique, t)
                    End If
                    If ip.NodesIn.Count = 0 Then
                        ip = Nothing
                    Else
                        ip = ip.NodesIn(0)
                    End If
                End While

            End If
        Next
        Dim ip2 As DiagramTreeNode
        For Each n3 In DiagramTreeNodes
            If n3.NodesIn.Count > 0 Then
                ' Unlike the chain walk above, this loop looks at every direct parent, not only
                ' the first; the first parent of a given type wins.
                For Each ip2 In n3.NodesIn
                    If NodeParentsImmediate.ContainsKey(n3.KeyUnique) Then
                        t = NodeParentsImmediate.Item(n3.KeyUnique)
                        If t.ContainsKey(ip2.TreeNodeType) Then

                        Else
                            t.Add(ip2.TreeNodeType, ip2)
                        End If
                        If NodeParentsImmediate.ContainsKey(n3.KeyUnique) Then

                        Else
                            NodeParentsImmediate.Add(n3.KeyUnique, t)
                        End If
                    Else
                        t = New Dictionary(Of DiagramTreeNodeTypeEnum, DiagramTreeNode)
                        t.Add(ip2.TreeNodeType, ip2)
                        NodeParentsImmediate.Add(n3.KeyUnique, t)
                    End If
                Next
            End If
        Next

    End Sub
    ''' <summary>
    ''' Styles every node and fixes its width and column position, attaches its detail items and
    ''' parent connections, then adds all nodes to the document. MaxWidths must already hold the
    ''' measured widths from AddTree and AddPipes.
    ''' </summary>
    Public Sub AddNodes(MyView As GoView)
        Dim margin As Single = 54
        Dim indent As Single = 40
        Dim n, n2, n3, pn As DiagramTreeNode
        Dim i As Integer
        Dim di, dib As DiagramTreeNodeDetailItem
        Dim tm As SizeF
        Dim brd As GoDrawing
        ' Adds the 54 margin to each level width. Calling this again without SetClearAll adds it a
        ' second time.
        For i = 0 To MaxWidths.Length - 1
            MaxWidths(i) = MaxWidths(i) + margin
        Next
        For Each n In DiagramTreeNodes
            n.Movable = False
            n.Resizable = False
            n.Deletable = False
            n.AutoResizes = False
            n.Editable = False
            n.Label.Alignment = 16
            brd = New GoDrawing(CType(41, GoFigure))
            brd.Resizable = False
            ' The root column is always 300 wide and starts at 0. Each deeper level starts after
            ' the widths of the levels before it plus 40 per level. Example with TreeLevel 2 and
            ' MaxWidths(1)=254: Left = 300 + 254 + 80 = 634.
            If NodesSameWidth Then
                Select Case n.TreeLevel
                    Case NodeLevel.LevelRoot
                        brd.Width = 300
                        brd.Left = 0
                    Case NodeLevel.Level1
                        brd.Width = MaxWidths(1)
                        brd.Left = 300 + (indent * n.TreeLevel)
                    Case NodeLevel.Level2
                        brd.Width = MaxWidths(2)
                        brd.Left = 300 + MaxWidths(1) + (indent * n.TreeLevel)
                    Case NodeLevel.Level3
                        brd.Width = MaxWidths(3)
                        brd.Left = 300 + MaxWidths(1) + MaxWidths(2) + (indent * n.TreeLevel)
                    Case NodeLevel.Level4
                        brd.Width = MaxWidths(4)
                        brd.Left = 300 + MaxWidths(1) + MaxWidths(2) + MaxWidths(3) + (indent * n.TreeLevel)
                End Select
            Else
                ' Own-text mode makes each box its measured text width plus the 54 margin plus 8,
                ' but column offsets still come from MaxWidths, so the columns line up in both
                ' modes.
                tm = TextRenderer.MeasureText(n.Text, n.Label.Font)
                brd.Width = tm.Width + margin + 8
                Select Case n.TreeLevel
                    Case NodeLevel.LevelRoot
                        brd.Left = 0
                    Case NodeLevel.Level1
                        brd.Left = 300 + (indent * n.TreeLevel)
                    Case NodeLevel.Level2
                        brd.Left = 300 + MaxWidths(1) + (indent * n.TreeLevel)
                    Case NodeLevel.Level3
                        brd.Left = 300 + MaxWidths(1) + MaxWidths(2) + (indent * n.TreeLevel)
                    Case NodeLevel.Level4
                        brd.Left = 300 + MaxWidths(1) + MaxWidths(2) + MaxWidths(3) + (indent * n.TreeLevel)
                End Select
            End If
            n.Width = brd.Width
            n.Left = brd.Left

            brd.Height = 22
            ' Widens the left margin by the icon width so the label starts after the icon.
            n.TopLeftMargin = New SizeF(n.TopLeftMargin.Width + n.Image.Image.Width, n.TopLeftMargin.Height)
            n.Image.Image = AFTJunctionImages.ReplaceColor(n.Image.Image, Color.White)
            brd.Pen = Nothing
            ' The fill colour depends only on TreeNodeType. Root types get strong colours, and
            ' their children get lighter shades of the same colour (factors 1.5 and 1.8). Any type
            ' not listed falls back to white.
            Select Case n.TreeNodeType
                Case DiagramTreeNodeTypeEnum.TreeNodeTypeRootDesignRequirements
                    brd.BrushColor = ControlPaint.Light(Color.MediumPurple, 1)
                Case DiagramTreeNodeTypeEnum.TreeNodeTypeRootAssignedCostDatabases
                    brd.BrushColor = ControlPaint.Light(Color.LimeGreen, 1)
                Case DiagramTreeNodeTypeEnum.TreeNodeTypeRootCandidateSets
                    brd.BrushColor = ControlPaint.Light(Color.DodgerBlue, 1)
                Case DiagramTreeNodeTypeEnum.TreeNodeTypeRootSizeCostAssign
                    brd.BrushColor = ControlPaint.Light(Color.Goldenrod, 1)
                Case DiagramTreeNodeTypeEnum.TreeNodeTypeRootGeneralInfo
                    brd.BrushColor = SystemColors.Info
                Case DiagramTreeNodeTypeEnum.TreeNodeTypeRootPipes
                    brd.BrushColor = Color.DarkSalmon

                Case DiagramTreeNodeTypeEnum.TreenodeTypeNone
                    brd.BrushColor = Color.White
                Case DiagramTreeNodeTypeEnum.TreeNodeTypeCandidateSet
                    brd.BrushColor = ControlPaint.Light(Color.DodgerBlue, 1.8)
                Case DiagramTreeNodeTypeEnum.TreeNodeTypeCommonSizeGroups, DiagramTreeNodeTypeEnum.TreeNodeTypeMaxCostGroupsPump, DiagramTreeNodeTypeEnum.TreeNodeTypeMaxCostGroupsControlValve
                    brd.BrushColor = SizingPrefs.SizingColors(sizingColorsEnum.sizingColorCSG)
                Case DiagramTreeNodeTypeEnum.TreeNodeTypeCommonSizeGroup, DiagramTreeNodeTypeEnum.TreeNodeTypeMaxCostGroup
                    brd.BrushColor = ControlPaint.Light(SizingPrefs.SizingColors(sizingColorsEnum.sizingColorCSG), 1)
                Case DiagramTreeNodeTypeEnum.TreeNodeTypeCommonSizeGroupNotIn
                    brd.BrushColor = ControlPaint.Light(SizingPrefs.SizingColors(sizingColorsEnum.sizingColorNotInGroup), 1)
                Case DiagramTreeNodeTypeEnum.TreeNodeTypeSizeCost
                    brd.BrushColor = SizingPrefs.SizingColors(sizingColorsEnum.sizingColorSized)
                Case DiagramTreeNodeTypeEnum.TreeNodeTypeSizeCostAutoSizeInclude, DiagramTreeNodeTypeEnum.TreeNodeTypeSizeCostAutoSizeIncludeWhenChanged
                    brd.BrushColor = ControlPaint.Light(SizingPrefs.SizingColors(sizingColorsEnum.sizingColorSized), 1)
                Case DiagramTreeNodeTypeEnum.TreeNodeTypeSizeCostNoSizeExclude
                    brd.BrushColor = ControlPaint.Light(SizingPrefs.SizingColors(sizingColorsEnum.sizingColorNotSized), 1)
                Case DiagramTreeNodeTypeEnum.TreeNodeTypeSizeCostNoSizeInclude
                    brd.BrushColor = ControlPaint.Light(SizingPrefs.SizingColors(sizingColorsEnum.sizingColorCostOnly), 1)
                Case DiagramTreeNodeTypeEnum.TreeNodeTypeDesignRequirementsPipes, DiagramTreeNodeTypeEnum.TreeNodeTypeDesignRequirementsPumps, DiagramTreeNodeTypeEnum.TreeNodeTypeDesignRequirementsControlValves, DiagramTreeNodeTypeEnum.TreeNodeTypeDesignRequirementsGeneralJunctions
                    brd.BrushColor = ControlPaint.Light(Color.MediumPurple, 1.5)
                Case DiagramTreeNodeTypeEnum.TreeNodeTypeDesignRequirementsPipe, DiagramTreeNodeTypeEnum.TreeNodeTypeDesignRequirementsPump, DiagramTreeNodeTypeEnum.TreeNodeTypeDesignRequirementsControlValve, DiagramTreeNodeTypeEnum.TreeNodeTypeDesignRequirementsGeneralJunction
                    brd.BrushColor = ControlPaint.Light(Color.MediumPurple, 1.8)
                Case DiagramTreeNodeTypeEnum.TreeNodeTypeDatabases
                    brd.BrushColor = ControlPaint.Light(Color.LimeGreen, 1.5)
                Case DiagramTreeNodeTypeEnum.TreeNodeTypeDatabaseJunctionCosts, DiagramTreeNodeTypeEnum.TreeNodeTypeDatabasePipeCosts, DiagramTreeNodeTypeEnum.TreeNodeTypeDatabaseFittingLossCosts, DiagramTreeNodeTypeEnum.TreeNodeTypeDatabaseEnergyCosts
                    brd.BrushColor = ControlPaint.Light(Color.LimeGreen, 1.8)
                Case DiagramTreeNodeTypeEnum.TreeNodeTypeGeneralJunction
                    brd.BrushColor = Color.LightCyan
                Case DiagramTreeNodeTypeEnum.TreeNodeTypePump
                    brd.BrushColor = Color.LightYellow
                Case DiagramTreeNodeTypeEnum.TreeNodeTypeControlValve
                    brd.BrushColor = ControlPaint.Light(Color.LightGreen, 1.5)
                Case DiagramTreeNodeTypeEnum.TreeNodeTypePipe
                    brd.BrushColor = ControlPaint.Light(Color.DarkSalmon, 1.5)
                Case Else
                    brd.BrushColor = Color.White
            End Select
            n.Background = brd
            n.Label.Bold = False
            n.Label.TextColor = Color.Black
            n.Pen = Nothing
            n.ImageExpandCollapseDetail.Image = My.Resources.AFT16_ChevronDblDown
            n.Image.Left = n.Left + 2
            ' Centres the 16-pixel icons vertically; a 22-high node puts them at 3.
            n.Image.Top = (n.Height - 16) / 2
            ' The right edge holds 18-pixel slots: the expand-children button sits in the last
            ' slot and the detail button to its left. A leaf loses the children button, and its
            ' detail button moves into the last slot.
            If n.NodesOut.Count > 0 Then
                n.ImageExpandCollapseNodes.Image = My.Resources.aft16_plus_dia
                n.ImageExpandCollapseNodes.Left = n.Left + n.Width - 18
                n.ImageExpandCollapseNodes.Top = (n.Height - 16) / 2
                n.ImageExpandCollapseDetail.Left = n.Left + n.Width - 18 - 18
                n.ImageExpandCollapseDetail.Top = (n.Height - 16) / 2
            Else
                n.ImageExpandCollapseNodes.Image = Nothing
                n.Remove(n.ImageExpandCollapseNodes)
                n.ImageExpandCollapseDetail.Left = n.Left + n.Width - 18
                n.ImageExpandCollapseDetail.Top = (n.Height - 16) / 2
            End If
            ' Every node starts collapsed; SetExpanded or the view's expand calls open them later.
            n.ExpandedNodes = False
            n.ExpandedDetail = False
            n.Label.Top = (n.Height - 16) / 2
            n.Image.Top = (n.Height - 16) / 2
            ' Only root-level nodes go into Roots, which LayoutNodes uses as starting points.
            If n.TreeLevel = NodeLevel.LevelRoot Then Roots.Add(n)
        Next
        For Each n2 In DiagramTreeNodes
            ' Each node gets a blank first detail item sized to its box.
            di = New DiagramTreeNodeDetailItem(n2, MyView, False)
            di.Text = ""
            di.AutoResizes = False
            di.Width = n2.Width
            di.Left = n2.Left
            n2.Details.Add(di)
            Select Case n2.TreeNodeType
                Case DiagramTreeNodeTypeEnum.TreeNodeTypePipe
                    ' A pipe also gets one labelled detail item for each nearest ancestor that is
                    ' a common size group, candidate set, pipe design requirement or pipe cost
                    ' database. There is at most one per type, because NodeParents keys by type.
                    If NodeParents.ContainsKey(n2.KeyUnique) Then
                        For Each pn In NodeParents.Item(n2.KeyUnique).Values
                            If pn.TreeNodeType = DiagramTreeNodeTypeEnum.TreeNodeTypeCommonSizeGroup Or pn.TreeNodeType = DiagramTreeNodeTypeEnum.TreeNodeTypeCandidateSet Or pn.TreeNodeType = DiagramTreeNodeTypeEnum.TreeNodeTypeDesignRequirementsPipe Or pn.TreeNodeType = DiagramTreeNodeTypeEnum.TreeNodeTypeDatabasePipeCosts Then
                                dib = New DiagramTreeNodeDetailItem(pn, MyView, True)
                                dib.Text = pn.TextWithoutCount

                                dib.AutoResizes = False
                                dib.Width = n2.Width
                                dib.Left = n2.Left
                                n2.Details.Add(dib)
                            End If
                        Next
                    End If
            End Select

        Next

        For Each n3 In DiagramTreeNodes
            n3.AddParentConnectionsToNode()
        Next

        For Each n2 In DiagramTreeNodes
            Add(n2)

        Next
    End Sub
    Public Function GetDiagramTreeNodeFromTreeNodeTag(nd As TreeNode) As DiagramTreeNode
        Dim n As DiagramTreeNode = TryCast(nd.Tag, DiagramTreeNode)
        If n Is Nothing Then

            Return New DiagramTreeNode(DiagramTreeNodeTypeEnum.TreenodeTypeNone, 0, True)
        Else
            Return n
        End If
    End Function
    ''' <summary>
    ''' Copies one TreeView into diagram nodes under a new root chosen by treeName, reading at most
    ''' four levels below the root. Each child is linked to its parent both in NodesIn/NodesOut and
    ''' by a hidden link, and starts hidden. Every label is measured so MaxWidths holds the widest
    ''' label per level.
    ''' </summary>
    Public Sub AddTree(Tree As TreeView, treeName As String)
        Dim i As Integer
        Dim sz As SizeF
        Dim n As DiagramTreeNode
        RaiseEvent TreeLayoutProgress("Processing " & treeName & "...")
        i = 1
        ' With no tree, four fixed root nodes are added to the document only; they are not put in
        ' DiagramTreeNodes or Roots.
        If Tree Is Nothing Then
            n = New DiagramTreeNode(DiagramTreeNodeTypeEnum.TreeNodeTypeRootDesignRequirements, 0, True)
            Dim n2 As New DiagramTreeNode(DiagramTreeNodeTypeEnum.TreeNodeTypeRootCandidateSets, 0, True)
            Dim n3 As New DiagramTreeNode(DiagramTreeNodeTypeEnum.TreeNodeTypeRootSizeCostAssign, 0, True)
            Dim n4 As New DiagramTreeNode(DiagramTreeNodeTypeEnum.TreeNodeTypeRootAssignedCostDatabases, 0, True)
            n.Text = "Design Requirements"
            n2.Text = "Candidate Sets"
            n3.Text = "Common Size Groups"
            n4.Text = "Cost Databases"
            Add(n)
            Add(n2)
            Add(n3)
            Add(n4)
        Else


            ' treeName must be one of these five names, because n is used right after the Select.
            Select Case treeName
                Case "Size/Cost Assignments"
                    n = New DiagramTreeNode(DiagramTreeNodeTypeEnum.TreeNodeTypeRootSizeCostAssign, 0, True)
                Case "Candidate Sets"
                    n = New DiagramTreeNode(DiagramTreeNodeTypeEnum.TreeNodeTypeRootCandidateSets, 0, True)
                Case "Design Requirements"
                    n = New DiagramTreeNode(DiagramTreeNodeTypeEnum.TreeNodeTypeRootDesignRequirements, 0, True)
                Case "Assigned Cost Databases"
                    n = New DiagramTreeNode(DiagramTreeNodeTypeEnum.TreeNodeTypeRootAssignedCostDatabases, 0, True)
                Case "General Information"
                    n = New DiagramTreeNode(DiagramTreeNodeTypeEnum.TreeNodeTypeRootGeneralInfo, 0, True)
            End Select
            n.TreeLevel = NodeLevel.LevelRoot
            n.Text = treeName
            n.TextWithoutCount = treeName
            n.TextCount = ""
            sz = TextRenderer.MeasureText(n.Text, n.Label.Font)
            If sz.Width > MaxWidths(0) Then MaxWidths(0) = sz.Width
            DiagramTreeNodes.Add(n)
            Dim nd, nd2, nd3, nd4 As TreeNode
            Dim n2, n3, n4 As DiagramTreeNode
            For Each nd In Tree.Nodes
                n2 = GetDiagramTreeNodeFromTreeNodeTag(nd)
                ' TreeNode.Level is 0 for top-level nodes, so TreeLevel becomes 1 for them and
                ' rises by one per level. That level also picks the MaxWidths entry that is
                ' updated.
                n2.TreeLevel = nd.Level + 1
                n2.Text = nd.Text
                n2.NodesIn.Add(n)
                n.NodesOut.Add(n2)
                sz = TextRenderer.MeasureText(n2.Text, n2.Label.Font)
                If sz.Width > MaxWidths(1) Then MaxWidths(1) = sz.Width
                DiagramTreeNodes.Add(n2)
                MakeLink(n.RightPort, n2.LeftPort)
                n2.Visible = False
                ' i counts every non-root node across all levels, and a progress message is raised
                ' on each tenth one.
                If i Mod 10 = 0 Then
                    RaiseEvent TreeLayoutProgress("Processing " & treeName & "..." & i)
                End If
                i += 1
                For Each nd2 In nd.Nodes
                    'New level(3rd)
                    n3 = GetDiagramTreeNodeFromTreeNodeTag(nd2)
                    n3.TreeLevel = nd2.Level + 1
                    n3.Text = nd2.Text
                    MakeLink(n2.RightPort, n3.LeftPort)
                    n3.NodesIn.Add(n2)
                    n2.NodesOut.Add(n3)
                    n3.Visible = False
                    sz = TextRenderer.MeasureText(n3.Text, n3.Label.Font)
                    If sz.Width > MaxWidths(2) Then MaxWidths(2) = sz.Width
                    DiagramTreeNodes.Add(n3)
                    If i Mod 10 = 0 Then
                        RaiseEvent TreeLayoutProgress("Processing " & treeName & "..." & i)
                    End If
                    i += 1
                    For Each nd3 In nd2.Nodes
                        'New level(4th)
                        n4 = GetDiagramTreeNodeFromTreeNodeTag(nd3)
                        n4.TreeLevel = nd3.Level + 1
                        n4.Text = nd3.Text
                        MakeLink(n3.RightPort, n4.LeftPort)
                        n4.NodesIn.Add(n3)
                        n3.NodesOut.Add(n4)
                        n4.Visible = False
                        sz = TextRenderer.MeasureText(n4.Text, n4.Label.Font)
                        If sz.Width > MaxWidths(3) Then MaxWidths(3) = sz.Width
                        DiagramTreeNodes.Add(n4)
                        If i Mod 10 = 0 Then
                            RaiseEvent TreeLayoutProgress("Processing " & treeName & "..." & i)
                        End If
                        i += 1
                        For Each nd4 In nd3.Nodes
                            'New level(5th)
                            Dim n5 As DiagramTreeNode

                            n5 = GetDiagramTreeNodeFromTreeNodeTag(nd4)
                            n5.TreeLevel = nd4.Level + 1
                            n5.Text = nd4.Text
                            MakeLink(n4.RightPort, n5.LeftPort)
                            n5.NodesIn.Add(n4)
                            n4.NodesOut.Add(n5)
                            n5.Visible = False
                            sz = TextRenderer.MeasureText(n5.Text, n5.Label.Font)
                            If sz.Width > MaxWidths(4) Then MaxWidths(4) = sz.Width
                            DiagramTreeNodes.Add(n5)
                            If i Mod 10 = 0 Then
                                RaiseEvent TreeLayoutProgress("Processing " & treeName & "..." & i)
                            End If
                            i += 1
                        Next
                    Next

                Next
            Next

        End If
        RaiseEvent TreeLayoutProgress("Load Complete.")
    End Sub
    ''' <summary>
    ''' Adds a Pipes root that lists each pipe once, ordered by pipe number. Under each pipe it
    ''' shows copies of that pipe's direct parents. SetParents must already have run, since each
    ''' pipe's KeyUnique is looked up in NodeParentsImmediate.
    ''' </summary>
    Public Sub AddPipes(treeName As String)
        Dim i As Integer
        Dim spn, pn As DiagramTreeNode
        Dim dnd As DiagramTreeNode
        Dim parentPipeNode As DiagramTreeNode
        Dim pipenodes As SortedDictionary(Of String, DiagramTreeNode)
        Dim sz As SizeF
        Dim pipelist As List(Of DiagramTreeNode)
        Dim key As String
        RaiseEvent TreeLayoutProgress("Processing Pipes...")
        Dim c As New Dictionary(Of String, DiagramTreeNode)
        pipelist = New List(Of DiagramTreeNode)
        pipenodes = New SortedDictionary(Of String, DiagramTreeNode)
        For Each dnd In DiagramTreeNodes
            If dnd.TreeNodeType = DiagramTreeNodeTypeEnum.TreeNodeTypePipe Then
                ' The number is zero-padded to seven digits so the sorted keys follow numeric
                ' order. For example, 12 becomes "0000012" and sorts before "0000105", although
                ' "12" sorts after "105" as plain text. If two nodes share a number, the first is
                ' kept.
                key = Format(PipeObj(dnd.Key).Number, "0000000")
                If pipenodes.ContainsKey(key) Then

                Else
                    pipenodes.Add(key, dnd)
                End If
            End If
        Next

        parentPipeNode = New DiagramTreeNode(DiagramTreeNodeTypeEnum.TreeNodeTypeRootPipes, 0, True)
        parentPipeNode.TreeLevel = NodeLevel.LevelRoot
        ' The root label carries the pipe count, e.g. "Pipes (42)", while TextWithoutCount keeps
        ' the bare name for text matching.
        parentPipeNode.Text = treeName & " (" & pipenodes.Count & ")"
        parentPipeNode.TextWithoutCount = treeName
        parentPipeNode.TextCount = pipenodes.Count
        Add(parentPipeNode)
        sz = TextRenderer.MeasureText(parentPipeNode.Text, parentPipeNode.Label.Font)
        If sz.Width > MaxWidths(0) Then MaxWidths(0) = sz.Width
        pipelist.Add(parentPipeNode)
        i = 0
        For Each pn In pipenodes.Values
            If pn.TreeNodeType = DiagramTreeNodeTypeEnum.TreeNodeTypePipe Then
                ' A new node with the same type and Key as the found pipe, so the original stays
                ' in its own tree and this copy belongs to the Pipes branch.
                spn = New DiagramTreeNode(pn.TreeNodeType, pn.Key, True)
                spn.TreeLevel = NodeLevel.Level1
                spn.Text = pn.Text
                spn.TextWithoutCount = pn.Text
                spn.RootNodeType = DiagramTreeNodeTypeEnum.TreeNodeTypeRootPipes
                spn.NodesIn.Add(parentPipeNode)
                parentPipeNode.NodesOut.Add(spn)
                sz = TextRenderer.MeasureText(spn.Text, spn.Label.Font)
                If sz.Width > MaxWidths(1) Then MaxWidths(1) = sz.Width
                pipelist.Add(spn)
                MakeLink(parentPipeNode.RightPort, spn.LeftPort)
                spn.Visible = False
                ' Item throws if the pipe has no entry, so every pipe collected here needs at
                ' least one parent.
                For Each pnparent As DiagramTreeNode In NodeParentsImmediate.Item(pn.KeyUnique).Values
                    Dim spn2 As DiagramTreeNode
                    spn2 = New DiagramTreeNode(pnparent.TreeNodeType, pnparent.Key, True)
                    spn2.TreeLevel = NodeLevel.Level2
                    spn2.Text = pnparent.TextWithoutCount
                    spn2.TextWithoutCount = pnparent.TextWithoutCount
                    spn2.RootNodeType = DiagramTreeNodeTypeEnum.TreeNodeTypeRootPipes

                    spn2.NodesIn.Add(spn)
                    spn.NodesOut.Add(spn2)
                    sz = TextRenderer.MeasureText(spn2.Text, spn2.Label.Font)
                    If sz.Width > MaxWidths(2) Then MaxWidths(2) = sz.Width
                    pipelist.Add(spn2)
                    MakeLink(spn.RightPort, spn2.LeftPort)
                    spn2.Visible = False
                Next

                If i Mod 10 = 0 Then
                    RaiseEvent TreeLayoutProgress("Processing Pipes..." & i & " of " & PipeObj.Length)
                End If
                i += 1
            End If
        Next
        ' The new nodes join DiagramTreeNodes only here, after the loop, so AddNodes and Layout
        ' later handle them with the rest.
        DiagramTreeNodes.AddRange(pipelist)
        RaiseEvent TreeLayoutProgress("Load Complete.")
    End Sub
    ''' <summary>
    ''' Creates a hidden link from port a to port b and adds it to the document; callers show it as
    ''' needed.
    ''' </summary>
    Public Function MakeLink(ByVal a As IGoPort, ByVal b As IGoPort) As DiagramTreeNodeLink
        Dim l As DiagramTreeNodeLink = New DiagramTreeNodeLink()
        l.FromPort = a
        l.ToPort = b
        Add(l)

        l.Visible = False
        Return l
    End Function
    ''' <summary>
    ''' Root-level nodes that LayoutNodes positions; AddNodes fills this list and SetParents clears
    ''' it.
    ''' </summary>
    Friend Property Roots As List(Of DiagramTreeNode) = New List(Of DiagramTreeNode)
    ''' <summary>
    ''' Recomputes the vertical positions, adds all nodes, then recreates a link for every
    ''' parent-child pair. Each link is visible only when its child is, which keeps links matched to
    ''' the document after a Clear.
    ''' </summary>
    Public Sub Layout()

        LayoutNodes()

        For Each n As DiagramTreeNode In DiagramTreeNodes
            Add(n)
        Next

        For Each n As DiagramTreeNode In DiagramTreeNodes
            For Each nout As DiagramTreeNode In n.NodesOut
                Dim l As DiagramTreeNodeLink = MakeLink(n.RightPort, nout.LeftPort)
                l.Visible = nout.Visible
            Next
        Next


    End Sub
    ''' <summary>
    ''' Vertical gap between a subtree and the next sibling.
    ''' </summary>
    Dim TopMargin As Single = 10
    ''' <summary>
    ''' Count of nodes visited in the current layout, used only for progress messages.
    ''' </summary>
    Dim NodeCount As Integer = 0
    ''' <summary>
    ''' Depth-first: each visible child is placed at CurrentTop, its own subtree is laid out, and
    ''' CurrentTop then moves past the lower of the child's bottom and its subtree's end, plus
    ''' TopMargin. Because CurrentTop is passed ByRef, later siblings start below deep subtrees.
    ''' Example with height 22 and CurrentTop 10: the first leaf child is at 10, and the next is at
    ''' 10+22+10 = 42.
    ''' </summary>
    Public Sub GetNodeTops(node As DiagramTreeNode, ByRef CurrentTop As Single)
        Dim i As Integer
        Dim n1 As DiagramTreeNode
        If NodeCount Mod 10 = 0 Then
            RaiseEvent TreeLayoutProgress("TreeLayout...node " & NodeCount & " of " & DiagramTreeNodes.Count)
        End If
        NodeCount += 1
        If node.NodesOut.Count > 0 Then  ''if no children, do not layout the nodes
            ' Visibility is checked only on the first child, which stands for the whole set:
            ' hidden children mean a collapsed node whose subtree keeps its old positions.
            If node.NodesOut(0).Visible = True Then 'if children, but still collapsed, do not layout the nodes
                For i = 0 To node.NodesOut.Count - 1
                    n1 = node.NodesOut(i)
                    n1.Top = CurrentTop
                    GetNodeTops(n1, CurrentTop)
                    If n1.Top + n1.Height > CurrentTop Then
                        CurrentTop = n1.Top + n1.Height
                    End If
                    CurrentTop = CurrentTop + TopMargin
                Next
            End If
        End If
    End Sub
    ''' <summary>
    ''' Positions each visible root and its expanded subtree top to bottom. Roots are separated by
    ''' 10 and the first starts at TopMargin; hidden roots are skipped.
    ''' </summary>
    Public Sub LayoutNodes()
        NodeCount = 0
        Dim NewTop As Single
        NewTop = TopMargin 'set TopMargin for layout margin between top of diagram and top of first root node
        For Each n1 As DiagramTreeNode In Roots 'Get tops of each node
            If n1.Visible Then
                n1.Top = NewTop
                GetNodeTops(n1, NewTop)   'This is a recursive routine that calls itself to the lowest level underneath the root, 
                'then starts getting tops coming back up the levels
                If n1.Top + n1.Height > NewTop Then
                    NewTop = n1.Top + n1.Height
                End If
                NewTop += 10 'set NewTop(space) so that root nodes do not layout on top of each other
            End If
        Next
        RaiseEvent TreeLayoutProgress("Tree layout complete.")
    End Sub
    ''' <summary>
    ''' Raised with status text while trees are loaded and laid out.
    ''' </summary>
    Friend Event TreeLayoutProgress(msg As String)

End Class
