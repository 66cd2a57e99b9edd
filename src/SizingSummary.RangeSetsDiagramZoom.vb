' Builds the range-set tree view from the project's pipe size ranges and pipes, counts the pipes
' and junctions that use a named constraint or range set, and copies a chosen tree view into the
' summary list. It also drives the diagram tree view. The context menu's enabled state is
' refreshed just before it is shown, and menu actions copy the selection aside, clear the
' document, apply the expand, collapse or copy step, re-layout and reselect. Left-dragging on
' empty space pans, the wheel zooms around the cursor, and the zoom buttons set DocScale. Every
' zoom path that changes the scale ends in ZoomEnd, which syncs the zoom track bar and its
' percentage caption to the view.
Imports System.Math
Imports Microsoft.VisualBasic.ApplicationServices
Imports System.Linq
Imports System.Text.RegularExpressions
Imports System.Drawing
Imports System.Collections.Generic
Imports System.Windows.Forms
Imports System.Text
Imports Microsoft.VisualBasic  'REQUIRED INCLUDE FOR VB6 CODE
Imports DevExpress.XtraBars
Imports System.Data.SqlClient
Imports Northwoods
Imports Northwoods.Go
Imports Northwoods.Go.Draw

Imports DevExpress.XtraNavBar
Imports DevExpress.Utils

Imports Microsoft.CSharp
Imports TVA.Shapefile
Partial Friend Class SizingSummary
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Fills TVW_RangeSets in two passes. The first pass adds one top node per project pipe size
    ''' range, hangs under it each common size group whose first pipe belongs to that range, and
    ''' adds a "*Not in Group" child. The second pass puts each ungrouped discrete or dependent pipe
    ''' under its range's "*Not in Group" node. A pipe whose range name does not resolve to a
    ''' positive range number goes under a separate invalid bucket instead.
    ''' </summary>
    Private Sub ShowRangeSets()
        ' Only in EXE_Mode does a failing statement get skipped and the fill carry on; otherwise
        ' errors propagate to the caller.
        If EXE_Mode Then On Error Resume Next

        Dim addedPipeSizeCollection As Boolean
        Dim RSName As String
        Dim CountPipes As Integer
        Dim nodX As TreeNode
        Dim RangeSetKey As String
        Dim PipeKey As String
        Dim PipeNumber As Integer
        Dim PipeSizeRangeNumber As Integer

        Dim RSIgnoredKey As String = "AP1"
        Dim RSPipesKey As String = "AJ1"
        Dim RSCSGsKey As String = "AM1"
        Dim RSConstraintsKey As String = "AC1"

        Dim PrimaryRangeKey = RSCSGsKey & "R"
        Dim ConstraintKey = RSConstraintsKey & "R"
        Dim CostCurveKey = RSPipesKey & "R"
        ' Range-set node keys are this prefix followed by the range number, e.g. range 3 gives
        ' "AP1R3". Number 0 is reserved for the invalid-group bucket, so real ranges start at 1.
        Dim RangeSetKeys As String = RSIgnoredKey & "R"

        Dim NodeData As DiagramTreeNode
        Dim nodeData2 As DiagramTreeNode

        Dim xNode As TreeNode
        Dim NodeData3 As DiagramTreeNode


        CountPipes = 0
        TVW_RangeSets.Nodes.Clear()
        TVW_RangeSets.ImageList = RangeSetIcons
        If Optimization.NumberOfProjectPipeSizeRanges > 0 Then
            For PipeSizeRangeIndex = 1 To Optimization.NumberOfProjectPipeSizeRanges
                NodeData = New DiagramTreeNode(DiagramTreeNodeTypeEnum.TreeNodeTypeCandidateSet, PipeSizeRangeIndex, True)
                nodX = AddNodeToTreeView(TVW_RangeSets, "", RangeSetKeys & CommonStrings.ToSTR(PipeSizeRangeIndex), Optimization.PipeSizeRange(PipeSizeRangeIndex).Name, 1, Nothing)
                nodX.Tag = NodeData
                ' Each group node's first child carries a DiagramTreeNode whose Key is a pipe
                ' number. That pipe's range name decides which range the whole group is shown
                ' under, so every group node needs at least one child with such a tag.
                For Each xNode In LstCommonSizeGroupNodes
                    NodeData3 = CType(xNode.Nodes(0).Tag, DiagramTreeNode)
                    If PipeObj(NodeData3.Key).PipeSizeRangeName = Optimization.PipeSizeRange(PipeSizeRangeIndex).Name Then
                        nodX.Nodes.Add(LoadNodes(xNode))
                    End If
                Next xNode
                ' The "*Not in Group" node is added for every range, even when no pipe ends up
                ' under it. The second pass finds it again through the key "NoCommonSizeGroup"
                ' plus the range number.
                nodeData2 = New DiagramTreeNode(DiagramTreeNodeTypeEnum.TreeNodeTypeCommonSizeGroupNotIn, "NoCommonSizeGroup" & CommonStrings.ToSTR(PipeSizeRangeIndex), False)
                nodX = AddNodeToTreeView(TVW_RangeSets, RangeSetKeys & CommonStrings.ToSTR(PipeSizeRangeIndex), "NoCommonSizeGroup" & CommonStrings.ToSTR(PipeSizeRangeIndex), "*Not in Group", 1, Nothing)
                nodX.Tag = nodeData2
            Next PipeSizeRangeIndex
        End If
        For PipeIndex = 1 To MaxPipeIndex
            PipeNumber = PipeIndexes(PipeIndex)
            With PipeObj(PipeNumber)
                ' Pipes with no range name, or that are not discrete or dependent, are left out of
                ' the tree entirely.
                If Not EmptyString(.PipeSizeRangeName) And .IsPipeDiscreteOrDependent Then
                    PipeSizeRangeNumber = GetPipeSizeRangeNumber(.PipeSizeRangeName)
                    ' A range name with no positive range number is treated as invalid and routed
                    ' to the bucket in the Else branch.
                    If PipeSizeRangeNumber > 0 Then
                        RangeSetKey = RangeSetKeys & CommonStrings.ToSTR(PipeSizeRangeNumber)
                        ' Grouped pipes already appear through their group nodes from the first
                        ' pass, so only pipes whose group is "None" are added individually here.
                        If GetPipeCommonSizeGroupName(PipeNumber) = "None" Then
                            NodeData = New DiagramTreeNode(DiagramTreeNodeTypeEnum.TreeNodeTypePipe, PipeNumber, False)
                            ' Pipe keys append the pipe number to the range key, e.g. range 3 and
                            ' pipe 12 give "AP1R312".
                            nodX = AddNodeToTreeView(TVW_RangeSets, "NoCommonSizeGroup" & CommonStrings.ToSTR(PipeSizeRangeNumber), RangeSetKey & CommonStrings.ToSTR(PipeNumber), PipeObj(PipeNumber).NumberAndName(True, 1, False), 2, Nothing)
                            nodX.Tag = NodeData
                        End If
                    Else
                        ' The invalid bucket node is created only when the first invalid pipe is
                        ' met, so an all-valid project shows no bucket.
                        If CountPipes = 0 Then
                            nodX = AddNodeToTreeView(TVW_RangeSets, RSIgnoredKey, RangeSetKeys & CommonStrings.ToSTR(0), "Pipes With An Invalid Common Size Group", 3, Nothing)
                        End If
                        CountPipes = CountPipes + 1
                        RSName = RangeSetKeys & CommonStrings.ToSTR(0)
                        nodX = AddNodeToTreeView(TVW_RangeSets, RSName, RSName & CommonStrings.ToSTR(PipeNumber), PipeObj(PipeNumber).NumberAndName(True, 1, False), 2, Nothing)
                    End If
                End If
            End With
        Next PipeIndex
        ' Relabels the bucket with its final count once all pipes are placed, e.g. 3 invalid pipes
        ' give "(3 pipes)", while a single pipe uses the singular form.
        If CountPipes > 0 Then
            nodX = TVW_RangeSets.Nodes.Item(RangeSetKeys & CommonStrings.ToSTR(0))
            If CountPipes = 1 Then
                nodX.Text = "Pipes With An Invalid Common Size Group (1 pipe)"
            Else
                nodX.Text = "Pipes With An Invalid Common Size Group (" & CommonStrings.ToSTR(CountPipes) & " pipes)"
            End If
        End If

        nodX = Nothing

    End Sub

    ''' <summary>
    ''' Counts the pipes from 1 to MaxPipeIndex that list the given constraint name at least once.
    ''' Exit For stops at the first match, so a pipe listing the same constraint twice is still
    ''' counted once. PipeObj is indexed directly here rather than through PipeIndexes.
    ''' </summary>
    Private Function NumPipesUsingConstraint(ByRef LocalConstraintName As String) As Integer
        Dim ConstraintCounter As Integer
        Dim counter As Integer
        Dim index As Integer
        Dim answer As Integer = 0
        For index = 1 To MaxPipeIndex
            With PipeObj(index)
                For ConstraintCounter = 1 To .NumConstraints

                    If .ConstraintName((ConstraintCounter)) = LocalConstraintName Then answer = answer + 1 : Exit For
                Next ConstraintCounter
            End With
        Next index
        NumPipesUsingConstraint = answer

    End Function

    ''' <summary>
    ''' Counts the pipes whose range name exactly equals the given name, scanning PipeObj from 1 to
    ''' MaxPipeIndex.
    ''' </summary>
    Private Function NumPipesUsingRangeSet(ByRef LocalRangeSetName As String) As Integer
        Dim counter As Integer
        Dim index As Integer
        Dim answer As Integer = 0
        For index = 1 To MaxPipeIndex
            With PipeObj(index)
                If .PipeSizeRangeName = LocalRangeSetName Then
                    answer = answer + 1
                End If
            End With
        Next index
        NumPipesUsingRangeSet = answer

    End Function

    ''' <summary>
    ''' Counts the junctions that list the constraint name at least once. A JType of 0 (the default)
    ''' matches every junction type, and any other value keeps only junctions of that JctType.
    ''' Junctions without constraints are skipped before their constraint list is read.
    ''' </summary>
    Private Function NumJctsUsingConstraint(ByRef LocalConstraintName As String, Optional ByRef JType As Integer = 0) As Integer
        Dim ConstraintCounter As Integer
        Dim counter As Integer
        Dim index As Integer
        Dim answer As Integer = 0
        For index = 1 To MaxJctIndex
            If JType = 0 Or JType = JctObj(index).JctType Then
                With JctObj(index).SpecificJunctionType
                    If .JctHasConstraints Then
                        For ConstraintCounter = 1 To .NumConstraints
                            If .ConstraintName(ConstraintCounter) = LocalConstraintName Then answer = answer + 1 : Exit For

                        Next ConstraintCounter
                    End If
                End With
            End If
        Next index
        NumJctsUsingConstraint = answer

    End Function


    ''' <summary>
    ''' Copies the tree view that matches the chosen summary option into LST_Summary. Option values
    ''' not listed leave the list as it is.
    ''' </summary>
    Public Sub FillList(ByRef Index As optSummaryEnum)

        Select Case Index
            Case optSummaryEnum.optSummaryConstraints
                TransferTreeViewToListBox(TVW_Constraints, LST_Summary, 4, False)
            Case optSummaryEnum.optSummaryRangeSets
                TransferTreeViewToListBox(TVW_RangeSets, LST_Summary, 4, False)
            Case optSummaryEnum.optSummaryLinking
                TransferTreeViewToListBox(TVW_Links, LST_Summary, 4, False)
            Case optSummaryEnum.optSummaryCostDatabases
                TransferTreeViewToListBox(TVW_CostDBs, LST_Summary, 4, False)


        End Select

    End Sub

    ''' <summary>
    ''' Sets the context menu's enabled states and wording from the current diagram selection. The
    ''' parent-node submenu is rebuilt from scratch each time, so items from an earlier selection do
    ''' not pile up. The whole-tree actions are always enabled.
    ''' </summary>
    Public Sub SetMenuText()

        mShowParentNodes.DropDownItems.Clear()
        mExpandAll.Enabled = True
        mExpandAllDetails.Enabled = True
        mCollapseAll.Enabled = True
        mCopyDatatoClipBoardTree.Enabled = True


        'COLLAPSE  EXPAND

        Select Case DiagramTree1.Selection.Count
            Case 0
                mExpandNodeChildren.Enabled = False
                mExpandNodeChildrenDetail.Enabled = False
                mCollapseNodeChildren.Enabled = False
                mCopyDatatoClipBoardNode.Enabled = False
                mShowParentNodes.Enabled = False
            ' When exactly one node is selected, copying is allowed even for a node with no
            ' outgoing children. mShowParentNodes is then decided again below by the detail count,
            ' which overrides the value set here.
            Case 1
                'COLLAPSE EXPAND NODE

                Dim SelectedNode As DiagramTreeNode = DiagramTree1.Selection.First
                If SelectedNode.NodesOut.Count > 0 Then
                    mExpandNodeChildren.Enabled = True
                    mExpandNodeChildrenDetail.Enabled = True
                    mCollapseNodeChildren.Enabled = True
                    mCopyDatatoClipBoardNode.Enabled = True
                    mShowParentNodes.Enabled = True
                Else
                    mExpandNodeChildren.Enabled = False
                    mExpandNodeChildrenDetail.Enabled = False
                    mCollapseNodeChildren.Enabled = False
                    mCopyDatatoClipBoardNode.Enabled = True
                    mShowParentNodes.Enabled = False
                End If
                ' Detail 0 is skipped and one submenu item is added per further detail, e.g. 3
                ' details give 2 items. Each item keeps its detail in Tag so that DetailItemClick
                ' can locate it.
                If SelectedNode.Details.Count > 1 Then
                    mShowParentNodes.Enabled = True
                    For v = 1 To SelectedNode.Details.Count - 1
                        Dim DetailItem As DiagramTreeNodeDetailItem = SelectedNode.Details(v)
                        Dim TestDetailNode As New ToolStripMenuItem()
                        TestDetailNode.Text = GetTreeNodeTypeEnumNameString(DetailItem.ParentDiagramTreeNode.TreeNodeType) + ": " + DetailItem.Text
                        TestDetailNode.Tag = DetailItem
                        AddHandler TestDetailNode.Click, AddressOf DetailItemClick
                        mShowParentNodes.DropDownItems.Add(TestDetailNode)
                    Next
                Else
                    mShowParentNodes.Enabled = False

                End If
                ' Switches the item captions to the singular form for one node. The Case Else
                ' branch switches them back to the plural for several nodes.
                mExpandNodeChildren.Text = mExpandNodeChildren.Text.Replace("Nodes ", "Node ")
                mExpandNodeChildrenDetail.Text = mExpandNodeChildrenDetail.Text.Replace("Nodes ", "Node ")
                mCollapseNodeChildren.Text = mCollapseNodeChildren.Text.Replace("Nodes ", "Node ")
            Case Else
                mExpandNodeChildren.Enabled = True
                mExpandNodeChildrenDetail.Enabled = True
                mCollapseNodeChildren.Enabled = True
                mCopyDatatoClipBoardNode.Enabled = True
                mShowParentNodes.Enabled = False

                mExpandNodeChildren.Text = mExpandNodeChildren.Text.Replace("Node ", "Nodes ")
                mExpandNodeChildrenDetail.Text = mExpandNodeChildrenDetail.Text.Replace("Node ", "Nodes ")
                mCollapseNodeChildren.Text = mCollapseNodeChildren.Text.Replace("Node ", "Nodes ")


        End Select
    End Sub

    ''' <summary>
    ''' Handles a click on a parent-node submenu item by reading the detail item back from Tag. It
    ''' then asks the document to select and show that detail's parent node together with its
    ''' diagram tree node. An item without such a Tag is ignored.
    ''' </summary>
    Private Sub DetailItemClick(ByVal sender As Object, ByVal e As EventArgs)

        Dim clickedItem As ToolStripMenuItem = CType(sender, ToolStripMenuItem)

        If TypeOf clickedItem Is ToolStripMenuItem Then
            Dim TestDiagramTreeNodeDetailItem As DiagramTreeNodeDetailItem = TryCast(clickedItem.Tag, DiagramTreeNodeDetailItem)
            If TestDiagramTreeNodeDetailItem Is Nothing Then Exit Sub

            DiagramTree1.Doc.SelectandShowNodes(TestDiagramTreeNodeDetailItem.ParentNode, TestDiagramTreeNodeDetailItem.ParentDiagramTreeNode)

        End If

    End Sub


    ''' <summary>
    ''' Stops the flash timer on any press. A left press that hits no object switches to the pan
    ''' tool and clears the selection, and MouseUp restores the default tool afterwards.
    ''' </summary>
    Private Sub DiagramTree1_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles DiagramTree1.MouseDown

        DiagramTree1.TimerFlash.Stop()

        If e.Button = Windows.Forms.MouseButtons.Left Then
            If (DiagramTree1.PickObject(True, True, DiagramTree1.LastInput.DocPoint, True) Is Nothing) Then

                DiagramTree1.Tool = New DiagramTreePanTool(DiagramTree1)
                DiagramTree1.Selection.Clear()
            End If
        End If

    End Sub

    Private Sub DiagramTree1_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles DiagramTree1.MouseUp


        'return to the default tool once the mouse is released
        DiagramTree1.Tool = DiagramTree1.DefaultTool

    End Sub

    Private Sub DiagramTree1_MouseWheel(ByVal sender As Object, ByVal e As MouseEventArgs) Handles DiagramTree1.MouseWheel

        'prevents scrolling through wheel while right mouse is pressed down which is used to rotate object
        If e.Button = Windows.Forms.MouseButtons.None Then
            Dim LastInput As GoInputEventArgs = DiagramTree1.LastInput
            Dim OrigViewPos As PointF = DiagramTree1.DocPosition
            ' Each wheel notch of 120 scales by 1 + 120/2400 = 1.05, so a scale of 1 becomes 1.05
            ' zooming in and 0.95 zooming out.
            Dim NewDocScale As Single = DiagramTree1.DocScale * (1 + LastInput.Delta / 2400.0F)  'changed how zooming works for doc scale because too fast of a zoom with default

            ' Clamps the scale to between 1e-8 and 2, so zooming can never make the scale zero or
            ' negative.
            If NewDocScale > 2 Then NewDocScale = 2
            If NewDocScale < 0.00000001 Then NewDocScale = 0.00000001

            ' The new scale must be set before ConvertViewToDoc, so that the cursor's document
            ' point is worked out at the new scale.
            DiagramTree1.DocScale = NewDocScale
            Dim NewViewPosDoc As PointF = DiagramTree1.ConvertViewToDoc(LastInput.ViewPoint)

            ' Shifts DocPosition by the gap between the old and new document point under the
            ' cursor, so the spot under the mouse stays fixed while zooming.
            DiagramTree1.DocPosition = New PointF(OrigViewPos.X + LastInput.DocPoint.X - NewViewPosDoc.X, OrigViewPos.Y + LastInput.DocPoint.Y - NewViewPosDoc.Y)

            ZoomEnd(DiagramTree1)

        End If

    End Sub

    ''' <summary>
    ''' Bracketed by BeginUpdate and EndUpdate, an expand/collapse image click rebuilds the tree's
    ''' nodes and a detail image click toggles that node's details. Both rebuild by clearing the
    ''' document, changing the node and laying out again. A click on a detail item itself does
    ''' nothing here.
    ''' </summary>
    Private Sub DiagramTree1_ObjectSingleClicked(ByVal sender As Object, ByVal e As GoObjectEventArgs) Handles DiagramTree1.ObjectSingleClicked
        Dim NodeData As DiagramTreeNode
        DiagramTree1.TimerFlash.Stop()

        DiagramTree1.BeginUpdate()
        If TypeOf e.GoObject Is DiagramTreeNodeImageExpandCollapseNodes Then

            DiagramTree1.Doc.Clear()
            DiagramTree1.ExpandCollapseNode(e.GoObject.Parent, DiagramTreeNode.ExpandOrCollapseDetailEnum.None)
            DiagramTree1.Doc.Layout()

        ElseIf TypeOf e.GoObject Is DiagramTreeNodeDetailItem Then
        ElseIf TypeOf e.GoObject Is DiagramTreeNodeImageDetail Then
            DiagramTree1.Doc.Clear()
            CType(e.GoObject.Parent, DiagramTreeNode).ExpandorCollapseDetail(DiagramTreeNode.ExpandOrCollapseDetailEnum.Toggle)
            DiagramTree1.Doc.Layout()

        End If
        DiagramTree1.EndUpdate()

    End Sub


    Private Sub mDiag_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles mDiag.ItemClicked
        Dim obj As GoObject
        Dim Node As GoObject
        Dim ExpandNode As GoObject
        Dim DetailNode As GoObject
        Dim CollapseNode As GoObject
        Dim ReselectionList As New List(Of GoObject)
        Dim Removed As Boolean

        Dim OutString2 As StringBuilder

        Dim Copytext As String
        Dim ReSeletectNode As GoObject


        ' The parent-node item only opens its submenu, and its entries are handled by
        ' DetailItemClick.
        If e.ClickedItem.Name = mShowParentNodes.Name Then
            Exit Sub
        End If

        ' Copies the selection aside before the document is cleared, so the same objects can be
        ' reselected after layout.
        For Each obj In DiagramTree1.Selection
            ReselectionList.Add(obj)
        Next


        DiagramTree1.Doc.Clear()

        Select Case e.ClickedItem.Name
            Case mExpandAll.Name
                DiagramTree1.ExpandCollapseNodesAll(True, DiagramTreeNode.ExpandOrCollapseDetailEnum.None)
            Case mExpandAllDetails.Name
                DiagramTree1.ExpandCollapseNodesAll(True, DiagramTreeNode.ExpandOrCollapseDetailEnum.Expand)
            Case mCollapseAll.Name
                DiagramTree1.ExpandCollapseNodesAll(False, DiagramTreeNode.ExpandOrCollapseDetailEnum.Collapse)
            ' This item expands child nodes with details set to Collapse, while the detail variant
            ' below uses Expand. Non-node selections are skipped.
            Case mExpandNodeChildren.Name
                For Each CollapseNode In ReselectionList

                    If TypeOf CollapseNode Is DiagramTreeNode Then
                        DiagramTree1.ExpandNodes(CollapseNode, DiagramTreeNode.ExpandOrCollapseDetailEnum.Collapse)
                    End If

                Next
            Case mExpandNodeChildrenDetail.Name

                For Each ExpandNode In ReselectionList

                    If TypeOf ExpandNode Is DiagramTreeNode Then
                        DiagramTree1.ExpandNodes(ExpandNode, DiagramTreeNode.ExpandOrCollapseDetailEnum.Expand)
                    End If

                Next
            Case mCollapseNodeChildren.Name

                For Each DetailNode In ReselectionList

                    If TypeOf DetailNode Is DiagramTreeNode Then
                        DiagramTree1.CollapseNodes(DetailNode, DiagramTreeNode.ExpandOrCollapseDetailEnum.Collapse)
                    End If

                Next
            Case mCopyDatatoClipBoardNode.Name
                OutString2 = New StringBuilder

                ' Each selected object is cast to DiagramTreeNode to read its TreeLevel, so this
                ' path needs every selected object to be a diagram tree node.
                For Each ReSeletectNode In ReselectionList


                    BuildNodeString(ReSeletectNode, OutString2, CType(ReSeletectNode, DiagramTreeNode).TreeLevel)
                Next

                Clipboard.SetText(OutString2.ToString)
            Case mCopyDatatoClipBoardTree.Name
                Copytext = BuildTreeData()
                Clipboard.SetText(Copytext)
        End Select

        DiagramTree1.Doc.Layout()

        ' Reselects the saved objects only after Layout has rebuilt the diagram.
        For Each Node In ReselectionList
            DiagramTree1.Selection.Add(Node)
        Next

    End Sub


    ''' <summary>
    ''' Refreshes the menu state for the current selection before showing the menu at the cursor.
    ''' </summary>
    Private Sub DiagramTree1_ShowContextMenuEvent() Handles DiagramTree1.ShowContextMenuEvent
        SetMenuText()

        mDiag.Show(Cursor.Position)
    End Sub

    Private Sub tb_ZoomFit_Click(sender As Object, e As EventArgs)
        DoZoom("Fit", DiagramTree1)

    End Sub
    ''' <summary>
    ''' Applies a zoom named by a string: fixed percentages, "Fit", "0" to zoom out by 10%, or any
    ''' numeric percent, e.g. "150" gives a scale of 1.5. Then ZoomEnd syncs the track bar, and if
    ''' objects are selected (and the zoom is not "Fit") the view is re-centred on them. Every error
    ''' in this method is caught and ignored.
    ''' </summary>
    Public Sub DoZoom(Zoom As String, vw As GoView)
        Try


            Select Case Zoom
                Case "100%"
                    vw.DocScale = 1 '1 Equals 100%
                Case "75%"
                    vw.DocScale = 3 / 4
                Case "50%"
                    vw.DocScale = 1 / 2
                Case "25%"
                    vw.DocScale = 1 / 4
                Case "Fit"
                    vw.Document.Bounds = vw.ComputeDocumentBounds()
                    vw.RescaleToFit()
                Case "0" 'Zoom out
                    vw.DocScale = vw.DocScale * 0.9
                Case Else
                    Try
                        ' At scales below 0.01, "2" multiplies the scale by 1.1 instead of setting
                        ' it to 0.02. Text that is not a number makes CSng throw, and the scale is
                        ' then left unchanged.
                        If Zoom = "2" And vw.DocScale < 0.01F Then
                            vw.DocScale = vw.DocScale * 1.1
                        Else
                            vw.DocScale = CSng(Zoom) / 100
                        End If

                    Catch ex1 As Exception
                    End Try

            End Select

            ZoomEnd(vw)


            Try

                If vw.Selection.Count > 0 And Zoom <> "Fit" Then
                    'moved setcenter to view and changed to using selected items which can include groups
                    RENVEVIASetCenter(DiagramTree1, AFTDiagram.AFTSetCenterEnum.Selection, New Point(0, 0)) 'used to be .All until 5/3/16 commit, but that results in current zoom % being lost
                End If

            Catch ex2 As Exception

            End Try


            DiagramTree1.Invalidate()


        Catch ex As Exception
        End Try

    End Sub


    Friend Property tb_ZoomGlobalTrackEnable() As Boolean
        Get
            Return _tb_ZoomGlobalTrackEnable
        End Get


        Set(ByVal value As Boolean)
            _tb_ZoomGlobalTrackEnable = value
        End Set
    End Property
    Private _tb_ZoomGlobalTrackEnable As Boolean
    ''' <summary>
    ''' Writes the view's scale into the zoom track bar as a whole percent, e.g. 0.5 becomes 50 and
    ''' any scale below 0.01 becomes 1. tb_ZoomGlobalTrackEnable is False only while EditValue is
    ''' written, and the Catch also sets it back to True. The percentage caption is then rebuilt
    ''' from EditValue, and the document bounds are updated.
    ''' </summary>
    Public Sub ZoomEnd(ByVal vw As GoView)
        Try
            tb_ZoomGlobalTrackEnable = False
            If vw.DocScale < 0.01 Then
                tbiZoomGlobalTrack.EditValue = 1
            ElseIf tbiZoomGlobalTrack.EditValue <> CInt(vw.DocScale * 100) Then
                tbiZoomGlobalTrack.EditValue = CInt(vw.DocScale * 100)
            End If
            tb_ZoomGlobalTrackEnable = True
        Catch ex As Exception
            tb_ZoomGlobalTrackEnable = True
        Finally

        End Try
        ' Values below 0.01 are shown with RoundNumber, and all others are shown as whole
        ' percents.
        If tbiZoomGlobalTrack.EditValue < 0.01F Then
            tbiZoom100.Caption = RoundNumber(tbiZoomGlobalTrack.EditValue, 1, 2) & "%"
        Else
            tbiZoom100.Caption = CInt(tbiZoomGlobalTrack.EditValue) & "%"
        End If
        DiagramTree1.Doc.UpdateDocumentBounds(Nothing)

    End Sub


    ''' <summary>
    ''' Re-centres or rescales the view. All fits everything. Selection centres on the view's Bounds
    ''' and scales by the smaller of the form-to-bounds width and height ratios, capped at 1.
    ''' SelectionNoRescale keeps the scale, and Point centres on p. Both selection modes do nothing
    ''' when nothing is selected.
    ''' </summary>
    Public Sub RENVEVIASetCenter(ByVal Vw As GoView, ByVal centerType As AFTDiagram.AFTSetCenterEnum, ByVal p As PointF)
        Dim XRatio As Single
        Dim YRatio As Single
        Dim acounter As Integer
        Dim gotext As GoText
        Dim absolutesizeX As Double
        Dim absolutesizeY As Double
        Dim absoluteposition As Double


        Select Case centerType
            Case AFTDiagram.AFTSetCenterEnum.All
                Vw.RescaleToFit()
            Case AFTDiagram.AFTSetCenterEnum.Selection
                If Vw.Selection.Count = 0 Then
                Else
                    Vw.ComputeDocumentBounds()
                    Dim nc As PointF = RENVEVIADiagramGlobal.Centerf(Vw.Bounds)
                    XRatio = CSng(Me.Width / (Vw.Bounds.Right - Vw.Bounds.Left))
                    YRatio = CSng(Me.Height / (Vw.Bounds.Bottom - Vw.Bounds.Top))
                    Dim newscale As Single
                    ' Worked example: a form of 800x600 over bounds of 1600x600 gives ratios of
                    ' 0.5 and 1, so the scale becomes 0.5. Over bounds of 400x600 the ratios are 2
                    ' and 1, so the scale becomes 1.
                    If XRatio < YRatio Then
                        newscale = XRatio

                    Else
                        newscale = YRatio
                    End If
                    If newscale > 1 Then newscale = 1
                    Vw.RescaleWithCenter(newscale, nc)
                End If
            Case AFTDiagram.AFTSetCenterEnum.SelectionNoRescale
                If Vw.Selection.Count = 0 Then
                Else
                    Vw.ComputeDocumentBounds()
                    Dim nc As PointF = RENVEVIADiagramGlobal.Centerf(Vw.Bounds)

                    Vw.RescaleWithCenter(Vw.DocScale, nc)
                End If
            Case AFTDiagram.AFTSetCenterEnum.Point
                Vw.ComputeDocumentBounds()
                Dim v As Integer = Vw.Bounds.Right
                Vw.RescaleWithCenter(Vw.DocScale, p)

        End Select
    End Sub


    Private Sub tb_Zoom100_Click(sender As Object, e As EventArgs)
        ' "100" falls through to DoZoom's numeric branch, giving a scale of 1.
        DoZoom("100", DiagramTree1)
    End Sub

    ''' <summary>
    ''' Prints a copy of the diagram's document through a new AFTDiagram set up with
    ''' PrintPageConfigs(1)'s Clone. View objects and the background layer are marked printable, and
    ''' ExportAs is set to none.
    ''' </summary>
    Private Sub tbPrintPreview_Click(sender As Object, e As EventArgs)
        Dim aftdiag1 As AFTDiagram
        Dim image2 As GoImage


        aftdiag1 = New AFTDiagram()

        aftdiag1.Document = DiagramTree1.Document.Copy()
        aftdiag1.Name = "DiagramWS"

        aftdiag1.PrintsViewObjects = True
        aftdiag1.BackgroundLayer.AllowPrint = True

        image2 = New GoImage()
        aftdiag1.AFTPageConfiguration = PrintPageConfigs(1).Clone
        aftdiag1.AFTPageConfiguration.ExportAs = ExportEnum.none
        aftdiag1.Print()
    End Sub

    ''' <summary>
    ''' The toolbar handlers below only forward to ExpandTree, ExpandNode or CollapseTree with the
    ''' detail option each button stands for.
    ''' </summary>
    Private Sub tbExpandTree_Click(sender As Object, e As EventArgs)
        ExpandTree(DiagramTreeNode.ExpandOrCollapseDetailEnum.None)
    End Sub

    Private Sub tbExpandNode_Click(sender As Object, e As EventArgs)
        ExpandNode(DiagramTreeNode.ExpandOrCollapseDetailEnum.None)
    End Sub

    Private Sub tbCollapse_Click(sender As Object, e As EventArgs)
        CollapseTree(DiagramTreeNode.ExpandOrCollapseDetailEnum.Collapse)
    End Sub

    Private Sub tbExpandNodeAndDetail_Click(sender As Object, e As EventArgs)
        ExpandNode(DiagramTreeNode.ExpandOrCollapseDetailEnum.Expand)
    End Sub

    Private Sub tbExpandNodeOnly_Click(sender As Object, e As EventArgs)
        ExpandNode(DiagramTreeNode.ExpandOrCollapseDetailEnum.None)
    End Sub

    Private Sub tbExpandTreeAllNodesOnly_Click(sender As Object, e As EventArgs)
        ExpandTree(DiagramTreeNode.ExpandOrCollapseDetailEnum.None)
    End Sub

    Private Sub tbExpandTreeandDetails_Click(sender As Object, e As EventArgs)
        ExpandTree(DiagramTreeNode.ExpandOrCollapseDetailEnum.Expand)
    End Sub


End Class
