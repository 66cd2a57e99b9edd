
Partial Friend Class SizingSummary
    Inherits System.Windows.Forms.Form

#Region "Private Enumerations"

    Private Enum costdbimageEnum
        costdbimageCostDatabase
        costdbimagePipeCost
        costdbimageJunctionCost
        costdbimageFittingLossCost
        costdbimageFlangeCost
        costdbimagePipeRangeSet
        costdbimagePipe
        costdbimageFittingLoss
        costdbimageJunction
        costdbimageEnergyCost
        costdbimageNoData
    End Enum

    Private Enum linkEnum
        'Define links to be used relative to .Items(4)
        'This is because of the way current VB.Net treats "Windowing" style activex commands.
        'They are not exposed thru the automation interface.  The only way present to remove these is with SendKeys.

        'The problem is that SendKeys is asynchronous, and may execute before actions have completed.
        'Therefore this solution works by calling the menu item index itself and selects a "real" item to enable.
        'This positions the user to the desired command set if their mouse activates it.
        'This index approach was taken because it was not discovered that command keys might be embeded in These
        'Menu structures.  This appears not to be the case.
        linkPipes
        linkBasis
        linkNone
        linkRegular
        linkDependent
        LinkErr
    End Enum

    Private Enum constraintEnum
        'Define diagram repositories to be used relative to .Items(Index of item in collection)
        constraintPipes
        constraintPumps
        constraintCVs
        constraintJcts

        ''' <summary>
        ''' Members take implicit values from 0 in order, so ConstraintSet is 4. Per the note above,
        ''' values map to item indexes, so inserting or reordering members shifts every later index.
        ''' </summary>
        ConstraintSet
        constraintSpecificPipe
        constraintSpecificPump
        constraintSpecificCV
        constraintSpecificJct
    End Enum

    Private Enum rangeSetEnum
        rangeSetSet
        rangeSetPipes
        rangeSetSpecificPipe
        rangeSetNotValid
    End Enum

#End Region

    ''' <summary>
    ''' Each root is written flush left and its descendants follow depth-first. Node text comes from
    ''' TextWithoutCount, so any counts shown on the diagram are left out of the outline.
    ''' </summary>
    Public Function BuildTreeData() As String
        Dim result As New Text.StringBuilder
        For Each root_node As DiagramTreeNode In Me.DiagramTree1.Doc.Roots
            result.Append(root_node.TextWithoutCount)
            result.Append(Environment.NewLine)
            For Each child_node As DiagramTreeNode In root_node.NodesOut
                BuildNodeString(child_node, result, 0)
            Next

        Next
        Return result.ToString()
    End Function

    Private Sub BuildNodeString(ByVal rootNode As DiagramTreeNode, ByRef buffer As Text.StringBuilder, ByVal startlevel As Integer)
        ' The indent is TreeLevel minus startlevel tabs. With startlevel 0, a node at TreeLevel 2
        ' gets two tabs. A TreeLevel below startlevel gives a negative count, and New String
        ' throws.
        buffer.Append(New String(vbTab, rootNode.TreeLevel - startlevel) + rootNode.TextWithoutCount)
        buffer.Append(Environment.NewLine)
        For Each childNode As DiagramTreeNode In rootNode.NodesOut
            BuildNodeString(childNode, buffer, startlevel)
        Next
    End Sub
    Public Sub ShowHideRootNode(ByVal NodeType As DiagramTreeNodeTypeEnum, ByVal showNode As Boolean)
        Me.DiagramTree1.Doc.Clear()
        For Each rootNode As DiagramTreeNode In Me.DiagramTree1.Doc.Roots
            If rootNode.TreeNodeType = NodeType Then
                If showNode Then
                Else
                    ' Just collapse the node
                    Me.DiagramTree1.ExpandCollapseNode(rootNode, DiagramTreeNode.ExpandOrCollapseDetailEnum.Collapse)
                End If
                ' Every root of the given type is toggled, not just the first one found.
                rootNode.Visible = showNode
            End If

        Next
        ' Layout runs once after all roots are toggled rather than once per root.
        Me.DiagramTree1.Doc.Layout()
    End Sub

#Region " Checkbox Click Events "

    Private Sub chk_SizeCostAssign_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk_SizeCostAssign.CheckedChanged
        ShowHideRootNode(DiagramTreeNodeTypeEnum.TreeNodeTypeRootSizeCostAssign, CType(sender, CheckBox).Checked)
    End Sub

    Private Sub Chk_CandidateSets_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Chk_CandidateSets.CheckedChanged
        ShowHideRootNode(DiagramTreeNodeTypeEnum.TreeNodeTypeRootCandidateSets, CType(sender, CheckBox).Checked)
    End Sub

    Private Sub chk_DesignRequirements_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk_DesignRequirements.CheckedChanged
        ShowHideRootNode(DiagramTreeNodeTypeEnum.TreeNodeTypeRootDesignRequirements, CType(sender, CheckBox).Checked)
    End Sub

    Private Sub chk_AssignedCostDatabases_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk_AssignedCostDatabases.CheckedChanged
        ShowHideRootNode(DiagramTreeNodeTypeEnum.TreeNodeTypeRootAssignedCostDatabases, CType(sender, CheckBox).Checked)
    End Sub

    Private Sub Chk_Pipes_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Chk_Pipes.CheckedChanged
        ' The pipes tree is built only the first time the box is checked. pipesLoaded stops later
        ' checks from loading it again, and unchecking only hides it without unloading.
        If Chk_Pipes.Checked And Not pipesLoaded Then
            ' Load Pipes
            LoadTrees(True)
            pipesLoaded = True
        End If
        ' This must follow LoadTrees, because ShowHideRootNode acts only on roots that already
        ' exist.
        ShowHideRootNode(DiagramTreeNodeTypeEnum.TreeNodeTypeRootPipes, CType(sender, CheckBox).Checked)
    End Sub

#End Region ' Checkbox Click Events

#Region " Toolbar Click Events "

    Private Sub tbiCollapse_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tbiCollapse.ItemClick
        ' The toolbar handlers pass Nothing for sender and e, so the handlers they forward to must
        ' not use either argument.
        tbCollapse_Click(Nothing, Nothing)
    End Sub

    Private Sub tbiExpandCurrentNode_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tbiExpandCurrentNode.ItemClick
        tbExpandNode_Click(Nothing, Nothing)
    End Sub

    Private Sub tbiExpandCurrentNodeAndDetails_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tbiExpandCurrentNodeAndDetails.ItemClick
        tbExpandNodeAndDetail_Click(Nothing, Nothing)
    End Sub

    Private Sub tbiExpandTreeAllNodesOnly_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tbiExpandTreeAllNodesOnly.ItemClick
        tbExpandTreeAllNodesOnly_Click(Nothing, Nothing)
    End Sub

    Private Sub tbiExpandTreeAllNodesAndDetails_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tbiExpandTreeAllNodesAndDetails.ItemClick
        tbExpandTreeandDetails_Click(Nothing, Nothing)
    End Sub

    Private Sub tbiPrintPreview_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tbiPrintPreview.ItemClick
        tbPrintPreview_Click(Nothing, Nothing)
    End Sub

    Private Sub tbiZoomFit_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tbiZoomFit.ItemClick
        tb_ZoomFit_Click(Nothing, Nothing)
    End Sub

    Private Sub tbiZoom100_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tbiZoom100.ItemClick
        tb_Zoom100_Click(Nothing, Nothing)
    End Sub

    Private Sub tbiZoomGlobalTrack_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbiZoomGlobalTrack.EditValueChanged
        'If the button is not enabled, then don't do it.
        If Me.tbiZoomGlobalTrack.Enabled Then DoZoom(Me.tbiZoomGlobalTrack.EditValue.ToString, DiagramTree1)

        'Code to properly set the small increment
        If Me.tbiZoomGlobalTrack.EditValue > 20 Then
            'Gotta be new to the tree, set the step value to suit
            Me.RepositoryItemZoomTrackBar1.SmallChange = 10
        ElseIf Me.tbiZoomGlobalTrack.EditValue <= 20 And _
            Me.tbiZoomGlobalTrack.EditValue >= 10 Then
            'Set step back to default
            Me.RepositoryItemZoomTrackBar1.SmallChange = 1
        ElseIf Me.tbiZoomGlobalTrack.EditValue < 10 Then
            'Gotta be new to the tree, set the step value to suit
            Me.RepositoryItemZoomTrackBar1.SmallChange = 1
        End If
    End Sub

    Private Sub tbiZoomGlobalTrack_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tbiZoomGlobalTrack.ItemClick
    End Sub

#End Region ' Toolbar Click Events


End Class
