' Builds WinForms tree views of how the network's pipes and junctions are set up for sizing and
' costing, for the sizing summary form. ShowSizeCostAssignments returns one root with four option
' nodes, and each pipe or junction leaf is sorted under one of them by its optimize flag.
' ShowMaximumCostGroups returns a two-element array of roots, pumps first and control valves
' second, with junctions split by maximum cost group under Material, Installation and Maintenance.
' Both methods reach objects through the PipeIndexes and JctIndexes position maps into
' GlobalMod.PipeObj and GlobalMod.JctObj, so leaf order follows those maps. Each node carries a
' DiagramTreeNode in its Tag that records the node kind and either an object index or a group
' name.
Imports System.Collections.Generic
Imports System.Drawing
Imports System.Windows.Forms
Imports C1.Win.C1FlexGrid

Partial Friend Class SizingSummary
    Inherits Form


    ''' <summary>
    ''' Every pipe gets exactly one leaf. A junction whose flag matches none of the three handled
    ''' levels gets no leaf, and no junction is ever placed under "Include in Cost if Size Changes".
    ''' A fresh root is built on each call and returned detached, so the caller must add it to a
    ''' TreeView.
    ''' </summary>
    Public Function ShowSizeCostAssignments() As System.Windows.Forms.TreeNode

        Dim ipipe As Integer
        Dim i As Integer
        Dim nd As System.Windows.Forms.TreeNode
        Dim nd1 As System.Windows.Forms.TreeNode
        Dim nd2 As System.Windows.Forms.TreeNode
        Dim nd3 As System.Windows.Forms.TreeNode
        Dim ndJunction As System.Windows.Forms.TreeNode
        Dim nd4 As System.Windows.Forms.TreeNode
        Dim nd5 As System.Windows.Forms.TreeNode

        Dim dnpipe As DiagramTreeNode
        Dim dn1 As DiagramTreeNode
        Dim dn2 As DiagramTreeNode
        Dim dn3 As DiagramTreeNode
        Dim dnJunction As DiagramTreeNode
        Dim dn4 As DiagramTreeNode
        Dim dn5 As DiagramTreeNode
        Dim ijunc As Integer
        '
        ' sizing and cost options
        '
        nd = New System.Windows.Forms.TreeNode("Sizing and Cost Options")
        ' The order of these four children is fixed, and leaves are only ever added beneath them,
        ' never directly to the root.
        nd1 = New System.Windows.Forms.TreeNode("Auto Size - AlwaysInclude in Cost")
        nd2 = New System.Windows.Forms.TreeNode("Auto Size - Include in Cost if Size Changes")
        nd3 = New System.Windows.Forms.TreeNode("Not Sized - Include in Cost")
        ndJunction = New TreeNode("Not Sized - Do Not Include in Cost")
        ' Category nodes carry index 0 because they stand for an option rather than an object; the
        ' node kind in the tag is what tells them apart.
        dnpipe = New DiagramTreeNode(DiagramTreeNodeTypeEnum.TreeNodeTypeSizeCost, 0, True)
        dn1 = New DiagramTreeNode(DiagramTreeNodeTypeEnum.TreeNodeTypeSizeCostAutoSizeInclude, 0, True)
        dn2 = New DiagramTreeNode(DiagramTreeNodeTypeEnum.TreeNodeTypeSizeCostAutoSizeIncludeWhenChanged, 0, True)
        dn3 = New DiagramTreeNode(DiagramTreeNodeTypeEnum.TreeNodeTypeSizeCostNoSizeInclude, 0, True)
        dnJunction = New DiagramTreeNode(DiagramTreeNodeTypeEnum.TreeNodeTypeSizeCostNoSizeExclude, 0, True)
        nd.Tag = dnpipe
        nd1.Tag = dn1
        nd2.Tag = dn2
        nd3.Tag = dn3
        ndJunction.Tag = dnJunction
        '
        nd.Nodes.Add(nd1)
        nd.Nodes.Add(nd2)
        nd.Nodes.Add(nd3)
        nd.Nodes.Add(ndJunction)
        '
        For i = 1 To GlobalMod.MaxPipeIndex
            ipipe = PipeIndexes(i)
            ' Flags 1 and 5 mean the pipe is auto-sized, and ZeroCostIfOptIsInitial then picks the
            ' cost rule. For example, flag 5 with ZeroCostIfOptIsInitial = 1 goes under "Include
            ' in Cost if Size Changes", and flag 3 goes under "Not Sized - Include in Cost". Any
            ' flag other than 1, 2, 3 or 5, such as 0 or 4, falls to the exclude node.
            Select Case GlobalMod.PipeObj(ipipe).OptimizeFlag
            '
                Case 1, 5
                    If GlobalMod.PipeObj(ipipe).ZeroCostIfOptIsInitial = 0 Then
                        nd4 = nd1.Nodes.Add(GlobalMod.PipeObj(ipipe).NumberAndName(True, 1, False))
                        ' The tag stores the PipeObj index ipipe, which the diagram reads.
                        dn4 = New DiagramTreeNode(DiagramTreeNodeTypeEnum.TreeNodeTypePipe, ipipe, True)
                        nd4.Tag = dn4
                    Else
                        nd5 = nd2.Nodes.Add(GlobalMod.PipeObj(ipipe).NumberAndName(True, 1, False))
                        dn5 = New DiagramTreeNode(DiagramTreeNodeTypeEnum.TreeNodeTypePipe, ipipe, True)
                        nd5.Tag = dn5
                    End If
                Case 2, 3
                    nd5 = nd3.Nodes.Add(GlobalMod.PipeObj(ipipe).NumberAndName(True, 1, False))
                    dn5 = New DiagramTreeNode(DiagramTreeNodeTypeEnum.TreeNodeTypePipe, ipipe, True)
                    nd5.Tag = dn5

                Case Else
                    nd5 = ndJunction.Nodes.Add(GlobalMod.PipeObj(ipipe).NumberAndName(True, 1, False))
                    dn5 = New DiagramTreeNode(DiagramTreeNodeTypeEnum.TreeNodeTypePipe, ipipe, True)
                    nd5.Tag = dn5

            End Select
        Next i
        Dim ijct As Integer
        ijct = 0
        ' For junctions, JctType only picks the leaf kind: 17 gives a pump, 9 a control valve, and
        ' anything else a general junction. The enum-valued flag on SpecificJunctionType picks the
        ' parent node, using the same mapping in all three branches.
        For ijunc = 1 To GlobalMod.MaxJctIndex
            ijct = JctIndexes(ijunc)
            If GlobalMod.JctObj(ijct).JctType = 17 Then
                Select Case GlobalMod.JctObj(ijct).SpecificJunctionType.OptimizeFlag
                    '
                    Case GlobalMod.optlevelEnum.optlevelCostInObjective
                        nd4 = nd1.Nodes.Add(GlobalMod.JctObj(ijct).NumberAndName(True, 1, False))
                        ' The tag stores the JctObj index ijct, not the position ijunc.
                        dn4 = New DiagramTreeNode(DiagramTreeNodeTypeEnum.TreeNodeTypePump, CInt(ijct), True)
                        nd4.Tag = dn4
                    Case GlobalMod.optlevelEnum.optlevelCostReportOnly
                        nd5 = nd3.Nodes.Add(GlobalMod.JctObj(ijct).NumberAndName(True, 1, False))
                        dn5 = New DiagramTreeNode(DiagramTreeNodeTypeEnum.TreeNodeTypePump, CInt(ijct), True)
                        nd5.Tag = dn5
                    Case GlobalMod.optlevelEnum.optlevelNone
                        nd5 = ndJunction.Nodes.Add(GlobalMod.JctObj(ijct).NumberAndName(True, 1, False))
                        dn5 = New DiagramTreeNode(DiagramTreeNodeTypeEnum.TreeNodeTypePump, CInt(ijct), True)
                        nd5.Tag = dn5
                    ' A flag outside the three handled levels leaves the junction out of the tree
                    ' entirely.
                    Case Else
                        ' do nothing
                End Select
            ElseIf GlobalMod.JctObj(ijct).JctType = 9 Then
                '
                Select Case GlobalMod.JctObj(ijct).SpecificJunctionType.OptimizeFlag
                    '
                    Case GlobalMod.optlevelEnum.optlevelCostInObjective
                        nd4 = nd1.Nodes.Add(GlobalMod.JctObj(ijct).NumberAndName(True, 1, False))
                        dn4 = New DiagramTreeNode(DiagramTreeNodeTypeEnum.TreeNodeTypeControlValve, CInt(ijct), True)
                        nd4.Tag = dn4
                    Case GlobalMod.optlevelEnum.optlevelCostReportOnly
                        nd5 = nd3.Nodes.Add(GlobalMod.JctObj(ijct).NumberAndName(True, 1, False))
                        dn5 = New DiagramTreeNode(DiagramTreeNodeTypeEnum.TreeNodeTypeControlValve, CInt(ijct), True)
                        nd5.Tag = dn5
                    Case GlobalMod.optlevelEnum.optlevelNone
                        nd5 = ndJunction.Nodes.Add(GlobalMod.JctObj(ijct).NumberAndName(True, 1, False))
                        dn5 = New DiagramTreeNode(DiagramTreeNodeTypeEnum.TreeNodeTypeControlValve, CInt(ijct), True)
                        nd5.Tag = dn5
                    Case Else
                        ' do nothing
                End Select
                '
            Else
                '
                Select Case GlobalMod.JctObj(ijct).SpecificJunctionType.OptimizeFlag
                    '
                    Case GlobalMod.optlevelEnum.optlevelCostInObjective
                        nd4 = nd1.Nodes.Add(GlobalMod.JctObj(ijct).NumberAndName(True, 1, False))
                        dn4 = New DiagramTreeNode(DiagramTreeNodeTypeEnum.TreeNodeTypeGeneralJunction, CInt(ijct), True)
                        nd4.Tag = dn4
                    Case GlobalMod.optlevelEnum.optlevelCostReportOnly
                        nd5 = nd3.Nodes.Add(GlobalMod.JctObj(ijct).NumberAndName(True, 1, False))
                        dn5 = New DiagramTreeNode(DiagramTreeNodeTypeEnum.TreeNodeTypeGeneralJunction, CInt(ijct), True)
                        nd5.Tag = dn5
                    Case GlobalMod.optlevelEnum.optlevelNone
                        nd5 = ndJunction.Nodes.Add(GlobalMod.JctObj(ijct).NumberAndName(True, 1, False))
                        dn5 = New DiagramTreeNode(DiagramTreeNodeTypeEnum.TreeNodeTypeGeneralJunction, CInt(ijct), True)
                        nd5.Tag = dn5
                    Case Else
                        ' do nothing
                End Select
                '
            End If
        Next
        '
        ShowSizeCostAssignments = nd
        '
    End Function
    ''' <summary>
    ''' Result(0) is the pump tree and Result(1) the control-valve tree, so callers must index the
    ''' array in that order. Only junctions with JctType 17 or 9 appear here; other junctions and
    ''' all pipes are ignored.
    ''' </summary>
    Public Function ShowMaximumCostGroups() As System.Windows.Forms.TreeNode()

        Dim ijunc As Integer
        Dim ijct As Integer
        Dim Group As String
        Dim numcommongroups As Integer
        Dim ht As System.Windows.Forms.TreeNode
        Dim j As Integer
        Dim htmatrl As System.Windows.Forms.TreeNode
        Dim htinstall As System.Windows.Forms.TreeNode
        Dim htOandM As System.Windows.Forms.TreeNode
        '
        Dim groupdict As Dictionary(Of String, TreeNode())
        Dim groupdictPump As Dictionary(Of String, TreeNode())
        '
        Dim dT As DiagramTreeNode
        Dim dtmatrl As DiagramTreeNode
        Dim dtInstall As DiagramTreeNode
        Dim dtOandM As DiagramTreeNode
        '
        Dim dtPump As DiagramTreeNode
        Dim dtmatrlPump As DiagramTreeNode
        Dim dtInstallPump As DiagramTreeNode
        Dim dtOandMPump As DiagramTreeNode
        '
        Dim ht2 As TreeNode
        Dim htmatrl2 As TreeNode
        Dim htinstall2 As TreeNode
        Dim htOandM2 As TreeNode
        '
        ht2 = New TreeNode("Maximum Cost Groups/Pumps")
        htmatrl = New TreeNode("Material")
        htinstall = New TreeNode("Installation")
        htOandM = New TreeNode("Maintenance")
        '
        ht = New TreeNode("Maximum Cost Groups/Control Valves")
        htmatrl2 = New TreeNode("Material")
        htinstall2 = New TreeNode("Installation")
        htOandM2 = New TreeNode("Maintenance")
        '
        ' get the diagram nodes
        '
        dT = New DiagramTreeNode(DiagramTreeNodeTypeEnum.TreeNodeTypeMaxCostGroupsPump, 0, True)
        dtmatrl = New DiagramTreeNode(DiagramTreeNodeTypeEnum.TreeNodeTypeMaxCostGroup, 0, True)
        dtInstall = New DiagramTreeNode(DiagramTreeNodeTypeEnum.TreeNodeTypeMaxCostGroup, 0, True)
        dtOandM = New DiagramTreeNode(DiagramTreeNodeTypeEnum.TreeNodeTypeMaxCostGroup, 0, True)
        '
        dtPump = New DiagramTreeNode(DiagramTreeNodeTypeEnum.TreeNodeTypeMaxCostGroupsControlValve, 0, True)
        dtmatrlPump = New DiagramTreeNode(DiagramTreeNodeTypeEnum.TreeNodeTypeMaxCostGroup, 0, True)
        dtInstallPump = New DiagramTreeNode(DiagramTreeNodeTypeEnum.TreeNodeTypeMaxCostGroup, 0, True)
        dtOandMPump = New DiagramTreeNode(DiagramTreeNodeTypeEnum.TreeNodeTypeMaxCostGroup, 0, True)
        '
        ht2.Tag = dT
        htmatrl.Tag = dtmatrl
        htinstall.Tag = dtInstall
        htOandM.Tag = dtOandM
        '
        ht.Tag = dtPump
        htmatrl2.Tag = dtmatrlPump
        htinstall2.Tag = dtInstallPump
        htOandM2.Tag = dtOandMPump
        '
        ht2.Nodes.Add(htmatrl)
        ht2.Nodes.Add(htinstall)
        ht2.Nodes.Add(htOandM)
        '
        ht.Nodes.Add(htmatrl2)
        ht.Nodes.Add(htinstall2)
        ht.Nodes.Add(htOandM2)

        '
        numcommongroups = Optimization.GetNumCommonSizeGroups(CGroup.grouptypeEnum.grouptypeMaxCostPumpMaterial)
        '
        ijct = 0
        '
        groupdict = New Dictionary(Of String, TreeNode())()
        groupdictPump = New Dictionary(Of String, TreeNode())()
        '
        For ijunc = 1 To GlobalMod.MaxJctIndex
            ijct = JctIndexes(ijunc)
            If GlobalMod.JctObj(ijct).JctType = 17 Then
                ' The group is read with the Material cost type only. That one name is reused for
                ' the Installation and Maintenance branches, so a junction appears under the same
                ' group name in all three.
                Group = GlobalMod.JctObj(ijct).GetMaxCostGroup(GlobalMod.optobjCostTypeEnum.optobjCostTypeMaterial)
                If groupdict.ContainsKey(Group) Then
                    ' do nothing
                Else
                    ' add new group
                    '
                    Dim ngroupname As String = Group
                    ' Only the displayed label changes here; the raw Group string stays the
                    ' dictionary key and is what goes into the tag.
                    If String.Equals(ngroupname, "none", StringComparison.OrdinalIgnoreCase) Then
                        ngroupname = "Not in Group"
                    End If
                    Dim nmatrl As System.Windows.Forms.TreeNode
                    Dim ninstall As System.Windows.Forms.TreeNode
                    Dim nOandM As System.Windows.Forms.TreeNode
                    nmatrl = New System.Windows.Forms.TreeNode(ngroupname)
                    nOandM = New System.Windows.Forms.TreeNode(ngroupname)
                    ninstall = New System.Windows.Forms.TreeNode(ngroupname)
                    htmatrl.Nodes.Add(nmatrl)
                    htOandM.Nodes.Add(nOandM)
                    htinstall.Nodes.Add(ninstall)
                    '
                    ' store diagram
                    '
                    Dim DNodeType As DiagramTreeNodeTypeEnum
                    Dim MaxCostMember As Boolean
                    DNodeType = DiagramTreeNodeTypeEnum.TreeNodeTypeMaxCostGroup
                    MaxCostMember = True
                    ' A "None" group is tagged as not-in-group with its membership flag set to
                    ' False. Any other name becomes a max cost group with the flag set to True.
                    If String.Equals(Group, "None", StringComparison.OrdinalIgnoreCase) Then
                        DNodeType = DiagramTreeNodeTypeEnum.TreeNodeTypeCommonSizeGroupNotIn
                        MaxCostMember = False
                    End If
                    ' Visual Basic names are case-insensitive, so dTmatrl, dTInstall and dToandm
                    ' are the outer dtmatrl, dtInstall and dtOandM variables. Reassigning them
                    ' does not change the tags already set on htmatrl, htinstall and htOandM,
                    ' which keep the objects created earlier.
                    dTmatrl = New DiagramTreeNode(DNodeType, Group, MaxCostMember)
                    dTInstall = New DiagramTreeNode(DNodeType, Group, MaxCostMember)
                    dToandm = New DiagramTreeNode(DNodeType, Group, MaxCostMember)
                    ' All three tags are built from the same kind, group and flag, so which one
                    ' goes on which category node makes no difference to what it holds.
                    nmatrl.Tag = dTmatrl
                    nOandM.Tag = dTInstall
                    ninstall.Tag = dToandm
                    '
                    groupdict.Add(Group, New TreeNode() {nmatrl, nOandM, ninstall})
                End If
                '
                ' add junction to group tree node
                '
                Dim Nodes() As System.Windows.Forms.TreeNode
                Nodes = groupdict(Group)
                ' A separate leaf TreeNode is made for each category node because a WinForms
                ' TreeNode cannot sit in two node collections at once. For example, a pump in
                ' group "A" yields three leaves: one under Material/A, one under Installation/A
                ' and one under Maintenance/A.
                For j = 0 To Nodes.Length - 1
                    Dim nd2 As System.Windows.Forms.TreeNode
                    Dim dtjib As DiagramTreeNode
                    Dim ijib As Integer
                    ' The tag holds the JctObj index ijct, as in the size and cost tree.
                    ijib = ijct
                    nd2 = New System.Windows.Forms.TreeNode(GlobalMod.JctObj(ijct).NumberAndName(True, 1, False))
                    dtjib = New DiagramTreeNode(DiagramTreeNodeTypeEnum.TreeNodeTypePump, ijib, True)
                    nd2.Tag = dtjib
                    Nodes(j).Nodes.Add(nd2)
                Next

            End If
            ' This test is independent of the pump test, and since JctType holds a single value, a
            ' junction enters at most one of the two branches. This branch mirrors the pump one,
            ' but it fills groupdictPump and the "2" category nodes under ht and creates
            ' control-valve leaves.
            If GlobalMod.JctObj(ijct).JctType = 9 Then
                Group = GlobalMod.JctObj(ijct).GetMaxCostGroup(GlobalMod.optobjCostTypeEnum.optobjCostTypeMaterial)
                If groupdictPump.ContainsKey(Group) Then
                    ' do nothing
                Else
                    ' add new group
                    '
                    Dim ngroupname As String = Group
                    If String.Equals(ngroupname, "none", StringComparison.OrdinalIgnoreCase) Then
                        ngroupname = "Not in Group"
                    End If
                    Dim nmatrl As System.Windows.Forms.TreeNode
                    Dim ninstall As System.Windows.Forms.TreeNode
                    Dim nOandM As System.Windows.Forms.TreeNode
                    nmatrl = New System.Windows.Forms.TreeNode(ngroupname)
                    nOandM = New System.Windows.Forms.TreeNode(ngroupname)
                    ninstall = New System.Windows.Forms.TreeNode(ngroupname)
                    htmatrl2.Nodes.Add(nmatrl)
                    htOandM2.Nodes.Add(nOandM)
                    htinstall2.Nodes.Add(ninstall)
                    '
                    ' store diagram
                    '
                    Dim DNodeType As DiagramTreeNodeTypeEnum
                    Dim MaxCostMember As Boolean
                    DNodeType = DiagramTreeNodeTypeEnum.TreeNodeTypeMaxCostGroup
                    MaxCostMember = True
                    If String.Equals(Group, "None", StringComparison.OrdinalIgnoreCase) Then
                        DNodeType = DiagramTreeNodeTypeEnum.TreeNodeTypeCommonSizeGroupNotIn
                        MaxCostMember = False
                    End If
                    dTmatrl = New DiagramTreeNode(DNodeType, Group, MaxCostMember)
                    dTInstall = New DiagramTreeNode(DNodeType, Group, MaxCostMember)
                    dToandm = New DiagramTreeNode(DNodeType, Group, MaxCostMember)
                    nmatrl.Tag = dTmatrl
                    nOandM.Tag = dTInstall
                    ninstall.Tag = dToandm
                    '
                    groupdictPump.Add(Group, New TreeNode() {nmatrl, nOandM, ninstall})
                End If
                '
                ' add junction to group tree node
                '
                Dim Nodes() As System.Windows.Forms.TreeNode
                Nodes = groupdictPump(Group)
                For j = 0 To Nodes.Length - 1
                    Dim nd2 As System.Windows.Forms.TreeNode
                    Dim dtjib As DiagramTreeNode
                    Dim ijib As Integer
                    ijib = ijct
                    nd2 = New System.Windows.Forms.TreeNode(GlobalMod.JctObj(ijct).NumberAndName(True, 1, False))
                    dtjib = New DiagramTreeNode(DiagramTreeNodeTypeEnum.TreeNodeTypeControlValve, ijib, True)
                    nd2.Tag = dtjib
                    Nodes(j).Nodes.Add(nd2)
                Next
            End If
        Next
        '
        ShowMaximumCostGroups = New TreeNode() {ht2, ht}
        '
    End Function

End Class
