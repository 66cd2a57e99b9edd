' Represents one node of a Northwoods GoDiagram tree. Each node has a header with a type icon, a
' wrapping label and expand/collapse images, and can have a stack of detail items below the
' header. The constructor picks the icon from the node type and decides whether to attach the
' detail toggle. NodesIn and NodesOut link parents and children; Path and the Visible setter walk
' these lists, and hiding a node cascades down its subtree. Detail items are first attached hidden
' by AddParentConnectionsToNode, then laid out and resized by ExpandorCollapseDetail, and Paint
' draws borders around the header and the whole node.
Option Explicit On

Imports System.Drawing.Text
Imports System.Drawing.Drawing2D
Imports Microsoft.VisualBasic.CallType
Imports Microsoft.VisualBasic.ControlChars
Imports Microsoft.VisualBasic
Imports Northwoods.Go
Imports Northwoods.Go.Draw
Imports Northwoods.Go.Layout

<Serializable()> Friend Class DiagramTreeNode
    Inherits GoTextNode

#Region "Class Properties"
    ''' <summary>
    ''' Child nodes. SetChildrenVisible and the Visible setter walk this list, and a collapsed node
    ''' shows the plus icon only when it is non-empty.
    ''' </summary>
    Friend Property NodesOut As New List(Of DiagramTreeNode)
    ''' <summary>
    ''' Parent nodes. Path follows only entry 0 at each level, so any later entries never appear in
    ''' the path.
    ''' </summary>
    Friend Property NodesIn As New List(Of DiagramTreeNode)
    ''' <summary>
    ''' Detail items drawn under the header. ExpandorCollapseDetail treats entry 0 specially: only
    ''' it is refreshed with SetDetails, only it is sized by its own DetailHeight, and its
    ''' visibility decides what Toggle does.
    ''' </summary>
    Friend Property Details As New List(Of DiagramTreeNodeDetailItem)

    Friend Property TreeNodeType As DiagramTreeNodeTypeEnum
    Friend Property TreeLevel As NodeLevel
    Friend Property Key As String = ""
    Friend Property RootNodeType As DiagramTreeNodeTypeEnum = DiagramTreeNodeTypeEnum.TreenodeTypeNone
    Friend Property Counted As Boolean = False
    Friend Property TextCount As String = ""
    Friend Property TextWithoutCount As String = ""
    Friend Property HasDetails As Boolean = False
    Friend Property ExpandedNodes As Boolean = False
    Friend Property ExpandedDetail As Boolean = False
    Friend Property TreeNode As TreeNode
    ''' <summary>
    ''' Joins the numeric type with the key, so the same key under two node types stays distinct; a
    ''' type whose enum value is 3 with key "P1" gives "3-P1".
    ''' </summary>
    Friend ReadOnly Property KeyUnique As Object
        Get
            Return CStr(CInt(TreeNodeType)) & "-" & Key.ToString()
        End Get
    End Property

    ''' <summary>
    ''' Height of every detail item after the first, and the step between their tops when expanded.
    ''' </summary>
    Friend Property DetailParentNodeHeight As Integer = 18
    ''' <summary>
    ''' Header strip height. A collapsed node is exactly this tall, and expanded details start this
    ''' far below Top.
    ''' </summary>
    Friend Property HeaderHeight As Integer = 22


    ''' <summary>
    ''' Draws the base node first, then overlays the header box and the outer box so the borders sit
    ''' on top.
    ''' </summary>
    Public Overrides Sub Paint(ByVal g As System.Drawing.Graphics, ByVal view As GoView)
        MyBase.Paint(g, view)

        g.CompositingQuality = CompositingQuality.HighQuality
        g.InterpolationMode = InterpolationMode.HighQualityBilinear

        ' A width of 0 makes GDI+ draw the thinnest line regardless of scaling.
        Using pen As New Pen(Color.Silver, 0)

        ' A selected node gets a 2-wide border in the view's selection color instead of silver.
        If view.Selection.Contains(Me) Then
            pen.Color = view.PrimarySelectionColor
            pen.Width = 2
        End If

        ' The header box uses a literal 22, which matches the HeaderHeight default but does not
        ' follow changes to it.
        g.DrawRectangle(pen, Left, Top, Width, 22)
        g.DrawRectangle(pen, Left, Top, Width, Height)
        End Using
    End Sub

#End Region

#Region "Methods"

    ''' <summary> Find Path of node</summary>
    Friend ReadOnly Property Path As String
        Get
            ' Builds the path by climbing first parents. For a node "C" whose first parent is "B",
            ' whose first parent is "A" with no parents, the result is "A/B/C".
            Dim ThisTNode As DiagramTreeNode
            ThisTNode = Nothing

            Dim sPath As String = Text
            If NodesIn.Count > 0 Then
                ThisTNode = NodesIn.Item(0)
            End If

            While Not ThisTNode Is Nothing
                sPath = ThisTNode.Text & "/" & sPath
                If ThisTNode.NodesIn.Count > 0 Then
                    ThisTNode = ThisTNode.NodesIn.Item(0)
                Else
                    ThisTNode = Nothing
                End If
            End While

            Return sPath
        End Get
    End Property

    ''' <summary>
    ''' Requires the view to be a DiagramTreeView, or the cast throws InvalidCastException. The
    ''' view's own menu is shown first, then the base menu is still returned.
    ''' </summary>
    Public Overloads Overrides Function GetContextMenu(ByVal view As GoView) As GoContextMenu
        CType(view, DiagramTreeView).ShowContextMenu()
        Return MyBase.GetContextMenu(view)
    End Function

    ''' <summary>
    ''' Sets identity fields first because the Select Case below reads TreeNodeType to choose the
    ''' icon and HasDetails.
    ''' </summary>
    Public Sub New(TNodeType As DiagramTreeNodeTypeEnum, sKey As String, IncludeInCount As Boolean)
        MyBase.New()
        Key = sKey
        Counted = IncludeInCount
        TreeNodeType = TNodeType
        Me.Shadowed = False
        Me.Resizable = True
        Me.Label.Alignment = 32
        Me.Label.ResizesRealtime = False
        Me.Label.AutoRescales = False
        Me.Label.Multiline = False
        Me.Label.Wrapping = True
        ' Label height 22 keeps the label within the header strip drawn by Paint.
        Me.Label.Height = 22

        ' The three images are decoration only, so they cannot be selected, moved or resized on
        ' their own.
        mImage = New DiagramTreeNodeImage
        mImage.Selectable = False
        mImage.Movable = False
        mImage.Resizable = False
        mImage.ResizesRealtime = False
        mImage.AutoRescales = False

        mImageExpandCollapseNodes = New DiagramTreeNodeImageExpandCollapseNodes()
        mImageExpandCollapseNodes.Selectable = False
        mImageExpandCollapseNodes.Movable = False
        mImageExpandCollapseNodes.Resizable = False
        mImageExpandCollapseNodes.ResizesRealtime = False
        mImageExpandCollapseNodes.AutoRescales = False

        mImageExpandCollapseDetail = New DiagramTreeNodeImageDetail()
        mImageExpandCollapseDetail.Selectable = False
        mImageExpandCollapseDetail.Movable = False
        mImageExpandCollapseDetail.Resizable = False
        mImageExpandCollapseDetail.ResizesRealtime = False
        mImageExpandCollapseDetail.AutoRescales = False


        ' Keeps the current font family but fixes the size at 10.
        Me.Label.Font = New Font(Me.Label.Font.FontFamily.Name, 10)

        ' Only detail-bearing types set HasDetails, which decides below whether the detail toggle
        ' image is attached at all.
        Select Case TreeNodeType
            Case DiagramTreeNodeTypeEnum.TreeNodeTypeCandidateSet
                Me.Image.Image = My.Resources.Sizing_16x16_CandSets
                Me.HasDetails = True
            Case DiagramTreeNodeTypeEnum.TreeNodeTypeCandidateSets
                Me.Image.Image = My.Resources.Sizing_16x16_CandSets
            Case DiagramTreeNodeTypeEnum.TreeNodeTypeCommonSizeGroup
                Me.Image.Image = My.Resources.OptSumry_LinkedPipes
            Case DiagramTreeNodeTypeEnum.TreeNodeTypeCommonSizeGroupNotIn
                Me.Image.Image = My.Resources.COSTDB_LinkError.ToBitmap()
            Case DiagramTreeNodeTypeEnum.TreeNodeTypeCommonSizeGroups
                Me.Image.Image = My.Resources.OptSumry_LinkedPipes
            Case DiagramTreeNodeTypeEnum.TreeNodeTypeControlValve
                Me.Image.Image = My.Resources.ti_tb_Optimization_ControlValveParameters
                Me.HasDetails = True
            Case DiagramTreeNodeTypeEnum.TreeNodeTypeDatabase
                Me.Image.Image = My.Resources.Sizing_16x16_CostDBs
                Me.HasDetails = True
            Case DiagramTreeNodeTypeEnum.TreeNodeTypeDatabaseEnergyCosts
                Me.Image.Image = My.Resources.OptSumry_EnergyCost
                Me.HasDetails = True
            Case DiagramTreeNodeTypeEnum.TreeNodeTypeDatabaseFittingLossCosts
                Me.Image.Image = My.Resources.COSTDB_AddLossCost.ToBitmap()
                Me.HasDetails = True
            Case DiagramTreeNodeTypeEnum.TreeNodeTypeDatabaseJunctionCosts
                Me.Image.Image = My.Resources.COSTDB_JctCost.ToBitmap()
                Me.HasDetails = True
            Case DiagramTreeNodeTypeEnum.TreeNodeTypeDatabasePipeCosts
                Me.Image.Image = My.Resources.COSTDB_PipeCost.ToBitmap()
                Me.HasDetails = True
            Case DiagramTreeNodeTypeEnum.TreeNodeTypeDatabases
                Me.Image.Image = My.Resources.Sizing_16x16_CostDBs
                Me.HasDetails = True
            Case DiagramTreeNodeTypeEnum.TreeNodeTypeDesignRequirementsControlValve
                Me.Image.Image = My.Resources.COSTDB_CVConstraints.ToBitmap()
                Me.HasDetails = True
            Case DiagramTreeNodeTypeEnum.TreeNodeTypeDesignRequirementsControlValves
                Me.Image.Image = My.Resources.COSTDB_CVConstraints.ToBitmap()
            Case DiagramTreeNodeTypeEnum.TreeNodeTypeDesignRequirementsGeneralJunction
                Me.Image.Image = My.Resources.COSTDB_JctConstraints.ToBitmap()
                Me.HasDetails = True
            Case DiagramTreeNodeTypeEnum.TreeNodeTypeDesignRequirementsGeneralJunctions
                Me.Image.Image = My.Resources.COSTDB_JctConstraints.ToBitmap()
            Case DiagramTreeNodeTypeEnum.TreeNodeTypeDesignRequirementsPipe
                Me.Image.Image = My.Resources.COSTDB_PipeConstraints.ToBitmap()
                Me.HasDetails = True
            Case DiagramTreeNodeTypeEnum.TreeNodeTypeDesignRequirementsPipes
                Me.Image.Image = My.Resources.COSTDB_PipeConstraints.ToBitmap()
            Case DiagramTreeNodeTypeEnum.TreeNodeTypeDesignRequirementsPump
                Me.Image.Image = My.Resources.COSTDB_PumpConstraints.ToBitmap()
                Me.HasDetails = True
            Case DiagramTreeNodeTypeEnum.TreeNodeTypeDesignRequirementsPumps
                Me.Image.Image = My.Resources.COSTDB_PumpConstraints.ToBitmap()
            Case DiagramTreeNodeTypeEnum.TreeNodeTypeGeneralJunction
                Me.Image.Image = My.Resources.OptSumry_Junction
                Me.HasDetails = True
            Case DiagramTreeNodeTypeEnum.TreeNodeTypePipe
                Me.Image.Image = My.Resources.OptSumry_Pipe
                Me.HasDetails = True
            Case DiagramTreeNodeTypeEnum.TreeNodeTypePump
                Me.Image.Image = My.Resources.COSTDB_Pump.ToBitmap()
                Me.HasDetails = True
            Case DiagramTreeNodeTypeEnum.TreeNodeTypeRootSizeCostAssign
                Me.Image.Image = My.Resources.Sizing_16x16_SizeCost
            Case DiagramTreeNodeTypeEnum.TreeNodeTypeRootCandidateSets
                Me.Image.Image = My.Resources.Sizing_16x16_CandSets
            Case DiagramTreeNodeTypeEnum.TreeNodeTypeRootDesignRequirements
                Me.Image.Image = My.Resources.Sizing_16x16_DesignReq
            Case DiagramTreeNodeTypeEnum.TreeNodeTypeRootAssignedCostDatabases
                Me.Image.Image = My.Resources.Sizing_16x16_CostDBs
            Case DiagramTreeNodeTypeEnum.TreeNodeTypeRootPipes
                Me.Image.Image = My.Resources.OptSumry_LinkedPipes
            Case DiagramTreeNodeTypeEnum.TreeNodeTypeRootGeneralInfo
                Me.Image.Image = My.Resources.aft16_Table_Of_Contents
                Me.HasDetails = True
            Case DiagramTreeNodeTypeEnum.TreeNodeTypeSizeCost
                Me.Image.Image = My.Resources.Sizing_16x16_SizeCost
            Case DiagramTreeNodeTypeEnum.TreeNodeTypeSizeCostAutoSizeInclude
                Me.Image.Image = My.Resources.Sizing_16x16_SizeCost
            Case DiagramTreeNodeTypeEnum.TreeNodeTypeSizeCostAutoSizeIncludeWhenChanged
                Me.Image.Image = My.Resources.Sizing_16x16_SizeCost
            Case DiagramTreeNodeTypeEnum.TreeNodeTypeSizeCostNoSizeExclude
                Me.Image.Image = My.Resources.aft16_warning_YellowCircle
            Case DiagramTreeNodeTypeEnum.TreeNodeTypeSizeCostNoSizeInclude
                Me.Image.Image = My.Resources.Sizing_16x16_Cost
            Case DiagramTreeNodeTypeEnum.TreeNodeTypeMaxCostGroup
                Me.Image.Image = My.Resources.Sizing_16x16_Cost
            Case DiagramTreeNodeTypeEnum.TreeNodeTypeMaxCostGroupsPump
                Me.Image.Image = My.Resources.Sizing_16x16_Cost
            Case DiagramTreeNodeTypeEnum.TreeNodeTypeMaxCostGroupsControlValve
                Me.Image.Image = My.Resources.Sizing_16x16_Cost
        End Select

        ' Any type without a case, or a case whose resource gives Nothing, falls back to the blue
        ' arrow icon.
        If Image.Image Is Nothing Then
            Image.Image = My.Resources.renvevia16_Arrow_Blue_Right_2
        End If

        Me.Add(mImage)
        Me.Add(mImageExpandCollapseNodes)
        ' The detail toggle image is always created but added as a child only for detail-bearing
        ' types. ExpandorCollapseDetail still sets its Image on every type.
        If HasDetails Then
            Me.Add(mImageExpandCollapseDetail)

        End If

    End Sub
    ''' <summary>
    ''' Sets Visible on direct children only. Because setting False runs each child's own setter,
    ''' hiding cascades through the whole subtree, while showing reveals just one level.
    ''' </summary>
    Public Sub SetChildrenVisible(node As DiagramTreeNode, visible As Boolean)
        For Each child As DiagramTreeNode In node.NodesOut
            child.Visible = visible
        Next
    End Sub

#End Region

#Region "Properties"
    ''' <summary>
    ''' Hiding also clears Printable so hidden nodes are left out of printing. Showing changes only
    ''' Visible and Printable and does not restore links or children.
    ''' </summary>
    Public Overrides Property Visible As Boolean
        Get
            Return MyBase.Visible
        End Get
        Set(value As Boolean)
            MyBase.Visible = value
            MyBase.Printable = value
            If Not value Then
                'If shape is not supposed to be visible, make all notes, links, attached to shape invisible (branches will also close)
                For Each link As GoLink In DestinationLinks
                    link.Visible = False
                Next

                'shown nodes should not be expanded with parent node and its detail are hidden
                SetChildrenVisible(Me, False)

                ' Resets the node to collapsed: a plus icon if it has children to reopen, no icon
                ' if it is a leaf. ExpandedNodes is cleared to match.
                If NodesOut.Count > 0 Then
                    ImageExpandCollapseNodes.Image = My.Resources.aft16_plus_dia
                Else
                    ImageExpandCollapseNodes.Image = Nothing
                End If
                ExpandedNodes = False

            End If

        End Set
    End Property

#End Region


    ''' <summary>
    ''' Adds every detail item as a child of this node, starting hidden, unprintable and inert, so
    ''' nothing shows until ExpandorCollapseDetail expands them.
    ''' </summary>
    Public Sub AddParentConnectionsToNode()
        Dim nLineNum As Integer = 0
        For Each DetailItem As DiagramTreeNodeDetailItem In Details
            DetailItem.Visible = False
            DetailItem.Printable = False

            DetailItem.Selectable = False
            DetailItem.Movable = False
            DetailItem.Resizable = False
            Me.Add(DetailItem)
        Next

    End Sub

    ''' <summary>
    ''' Toggle flips based on the first detail item's visibility; Expand and Collapse force a state;
    ''' None does nothing.
    ''' </summary>
    Public Enum ExpandOrCollapseDetailEnum
        None = 0
        Toggle = 1
        Expand = 2
        Collapse = 3
    End Enum
    ''' <summary>
    ''' Lays out or hides the detail items and resizes the node and its background to match, keeping
    ''' the header at HeaderHeight.
    ''' </summary>
    Public Sub ExpandorCollapseDetail(ExpandOrCollapse As ExpandOrCollapseDetailEnum)
        If ExpandOrCollapse = ExpandOrCollapseDetailEnum.None Then Exit Sub

        Dim nLineNum As Integer = 0
        ' A node with no detail items is left unchanged.
        If Details.Count > 0 Then

            'If visible then collapse
            If (Details(0).Visible = True Or ExpandOrCollapse = ExpandOrCollapseDetailEnum.Collapse) And Not ExpandOrCollapse = ExpandOrCollapseDetailEnum.Expand Then
                For Each DetailItem As DiagramTreeNodeDetailItem In Details
                    ' Items are pulled up to Top with zero height so they take no space while
                    ' hidden.
                    DetailItem.Top = Me.Top
                    DetailItem.Visible = False
                    DetailItem.Printable = False
                    DetailItem.Height = 0
                Next
                ' Clearing the bottom margin and setting both heights to HeaderHeight shrinks the
                ' node back to its header strip.
                Me.BottomRightMargin = New SizeF(0, 0)
                Me.Height = Me.HeaderHeight
                Me.Background.Height = Me.HeaderHeight

                ' Re-anchors the icon and the node toggle 2 below Top so they stay in the header
                ' after the resize.
                Image.Top = Me.Top + 2
                ImageExpandCollapseNodes.Top = Me.Top + 2
                ImageExpandCollapseDetail.Image = My.Resources.AFT16_ChevronDblDown
                ExpandedDetail = False
            Else 'If hidden the expand and set location of all detail items to just below the parent node

                ' Reached by Expand, or by Toggle when the first item is hidden.
                If Details(0).Visible = False Or ExpandOrCollapse = ExpandOrCollapseDetailEnum.Expand Then

                    For i As Integer = 0 To Details.Count - 1
                        ' Detail text uses size 8, smaller than the size 10 label.
                        Details(i).FontSize = 8

                        If i = 0 Then
                            ' SetDetails is called on the first item before its DetailStrings and
                            ' DetailHeight are read. If it is the only item and has no strings,
                            ' the method returns before anything is shown or resized.
                            Details(i).SetDetails()
                            If Details.Count = 1 And Details(i).DetailStrings.Count = 0 Then Exit Sub
                            ' The first item starts right under the header and takes its own
                            ' DetailHeight.
                            Details(i).Top = Me.Top + Me.HeaderHeight
                            Details(0).Height = Details(0).DetailHeight

                        Else
                            ' Later items stack at DetailParentNodeHeight steps, shifted by how
                            ' much taller the first item is. With Top 100, header 22, DetailHeight
                            ' 50 and step 18: item 1 is at 100+22+18+32=172, directly under item 0
                            ' (122+50), and item 2 is at 190.
                            Details(i).Top = Me.Top + Me.HeaderHeight + (i * Me.DetailParentNodeHeight) + (Details(0).DetailHeight - Me.DetailParentNodeHeight)
                            Details(i).Height = Me.DetailParentNodeHeight
                        End If

                        ' Inset by 1 on each side so the items sit inside the border drawn by
                        ' Paint.
                        Details(i).Left = Me.Left + 1
                        Details(i).Width = Me.Width - 2

                        Details(i).Visible = True
                        Details(i).Printable = True

                    Next
                    ' The up chevron marks the expanded state; the collapse branch sets the down
                    ' chevron.
                    ImageExpandCollapseDetail.Image = My.Resources.AFT16_ChevronDblUp
                    ExpandedDetail = True

                    ' Height is the header plus everything stacked beneath it, and
                    ' BottomRightMargin reserves that same space below the header.
                    If Details.Count = 1 Then
                        Me.Height = Me.HeaderHeight + Details(0).DetailHeight
                        Me.Background.Height = Me.HeaderHeight + Details(0).DetailHeight
                        Me.BottomRightMargin = New SizeF(0, Details(0).DetailHeight)
                    Else
                        ' Continuing the example with 3 items: 22 + 3*18 + (50-18) = 108, which
                        ' equals 22 + 50 + 18 + 18.
                        Me.Height = Me.HeaderHeight + (Details.Count * Me.DetailParentNodeHeight) + (Details(0).DetailHeight - Me.DetailParentNodeHeight) + 0
                        Me.Background.Height = Me.HeaderHeight + (Details.Count * Me.DetailParentNodeHeight) + (Details(0).DetailHeight - Me.DetailParentNodeHeight) + 0
                        Me.BottomRightMargin = New SizeF(0, (Details.Count * Me.DetailParentNodeHeight) + (Details(0).DetailHeight - Me.DetailParentNodeHeight))
                    End If
                End If
            End If
        End If


    End Sub

    Private mImage As GoImage
    Public Property Image As GoImage
        Get
            Return mImage
        End Get
        Set(value As GoImage)
            mImage = value
        End Set
    End Property

    Private mImageExpandCollapseNodes As DiagramTreeNodeImageExpandCollapseNodes
    Public Property ImageExpandCollapseNodes As DiagramTreeNodeImageExpandCollapseNodes
        Get
            Return mImageExpandCollapseNodes
        End Get
        Set(value As DiagramTreeNodeImageExpandCollapseNodes)
            mImageExpandCollapseNodes = value
        End Set
    End Property

    Private mImageExpandCollapseDetail As DiagramTreeNodeImageDetail
    Public Property ImageExpandCollapseDetail As DiagramTreeNodeImageDetail
        Get
            Return mImageExpandCollapseDetail
        End Get
        Set(value As DiagramTreeNodeImageDetail)
            mImageExpandCollapseDetail = value
        End Set
    End Property

    Private mInfoPanel As GoText
    Private myKind As NodeLevel = NodeLevel.LevelRoot
    Private myHighlit As Boolean = False

    ''' <summary>
    ''' Root-level nodes return an empty tooltip; all others show their type name as produced by
    ''' DiagramTreeModule.
    ''' </summary>
    Public Overrides Function GetToolTip(ByVal view As GoView) As String
        If Me.TreeLevel = NodeLevel.LevelRoot Then
            Return ""
        Else
            Return DiagramTreeModule.GetTreeNodeTypeEnumNameString(Me.TreeNodeType)
        End If
    End Function

End Class
