' Supports the sizing summary form's cost-database view. It prepares the image lists the trees
' draw from, expands or collapses the diagram tree, and sends F1 to help. It also decides which
' junctions and pipes are tied to a given cost database. The Check functions answer yes or no for
' one database index: they walk the junctions or pipes in list order and return at the first link
' that has matching cost data. LoadJctCostsDBLinks walks the same junctions with the same rules
' and adds a tree node under a section key for each linked one. All of them read shared project
' state: the junction and pipe arrays, their index maps, and the cost databases in COMPDATA.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Windows.Forms
Partial Friend Class SizingSummary
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sets 32-bit depth and white transparency on all four image lists before any image is added,
    ''' so both settings apply to the stored images. Each list is filled only while it is empty, so
    ''' calling this again does not append duplicates. The order of the Add calls fixes each image's
    ''' index. For example, in CostDBIcons the junction cost image is index 2 and the cancel image
    ''' is index 10; inserting an image earlier shifts the index of every image after it.
    ''' </summary>
    Private Sub SetOptSummaryImages()

        CostDBIcons.ColorDepth = ColorDepth.Depth32Bit
        RangeSetIcons.ColorDepth = ColorDepth.Depth32Bit
        LinkingIcons.ColorDepth = ColorDepth.Depth32Bit
        ConstraintSetIcons.ColorDepth = ColorDepth.Depth32Bit
        CostDBIcons.TransparentColor = System.Drawing.Color.White
        RangeSetIcons.TransparentColor = System.Drawing.Color.White
        LinkingIcons.TransparentColor = System.Drawing.Color.White
        ConstraintSetIcons.TransparentColor = System.Drawing.Color.White
        With CostDBIcons
            If .Images.Count = 0 Then
                .Images.Add(My.Resources.COSTDB_CostItem)
                .Images.Add(My.Resources.COSTDB_PipeCost)
                .Images.Add(My.Resources.COSTDB_JctCost)
                .Images.Add(My.Resources.COSTDB_AddLossCost)
                .Images.Add(My.Resources.COSTDB_FlangeCost)
                .Images.Add(My.Resources.COSTDB_PipeRangeSet)
                .Images.Add(My.Resources.COSTDB_Pipe)
                .Images.Add(My.Resources.COSTDB_AddLoss)
                .Images.Add(My.Resources.COSTDB_Junction)
                ' The energy cost and cancel resources are converted to Image before adding,
                ' unlike the resources above.
                .Images.Add(CType(My.Resources.OptSumry_EnergyCost, System.Drawing.Image))
                .Images.Add(CType(My.Resources.Resources.renvevia16_cancel, System.Drawing.Image))
            End If
        End With

        With RangeSetIcons
            If .Images.Count = 0 Then
                .Images.Add(My.Resources.COSTDB_RangeSets)
                .Images.Add(My.Resources.COSTDB_PipeRangeSet)
                .Images.Add(My.Resources.COSTDB_Pipe)
                .Images.Add(CType(My.Resources.Resources.renvevia16_cancel, System.Drawing.Image))
            End If
        End With

        ' The link-error image is added twice, so it sits at both index 2 and index 5 of
        ' LinkingIcons.
        With LinkingIcons
            If .Images.Count = 0 Then
                .Images.Add(My.Resources.COSTDB_Pipe)
                .Images.Add(My.Resources.COSTDB_LinkBasis)
                .Images.Add(My.Resources.COSTDB_LinkError)
                .Images.Add(My.Resources.COSTDB_LinkedPipe)
                .Images.Add(My.Resources.COSTDB_DependentDesign)
                .Images.Add(My.Resources.COSTDB_LinkError)
            End If
        End With

        ' The constraint-type images take indices 0 to 4; the plain pipe, pump, control valve and
        ' junction images follow at 5 to 8.
        With ConstraintSetIcons
            If .Images.Count = 0 Then
                .Images.Add(My.Resources.COSTDB_PipeConstraints)
                .Images.Add(My.Resources.COSTDB_PumpConstraints)
                .Images.Add(My.Resources.COSTDB_CVConstraints)
                .Images.Add(My.Resources.COSTDB_JctConstraints)
                .Images.Add(My.Resources.TabIcon_Constraints)
                .Images.Add(My.Resources.COSTDB_Pipe)
                .Images.Add(My.Resources.COSTDB_Pump)
                .Images.Add(My.Resources.COSTDB_ControlValve)
                .Images.Add(My.Resources.COSTDB_Junction)
            End If
        End With

    End Sub
	
	''' <summary>
	''' Clears the diagram document, collapses every node by passing False to ExpandCollapseNodesAll
	''' with the given detail level, then lays the document out again. ExpandTree makes the same
	''' call with True. The clear must come before the change and the layout after it, or the
	''' document keeps the old drawing.
	''' </summary>
	Private Sub CollapseTree(ByVal ExpandorCollapseDetail As DiagramTreeNode.ExpandOrCollapseDetailEnum)
		
		DiagramTree1.Doc.Clear()
        DiagramTree1.ExpandCollapseNodesAll(False, ExpandorCollapseDetail)
        DiagramTree1.Doc.Layout()
		
	End Sub
	
	''' <summary>
	''' Only the first selected item is expanded, and only if it is a DiagramTreeNode. The document
	''' is still cleared and laid out again when the selection holds something else, so the tree is
	''' redrawn unchanged.
	''' </summary>
	Private Sub ExpandNode(ByVal ExpandorCollapseDetail As DiagramTreeNode.ExpandOrCollapseDetailEnum)

        DiagramTree1.Doc.Clear()
        If TypeOf DiagramTree1.Selection.First Is DiagramTreeNode Then
            DiagramTree1.ExpandSingleNode(CType(DiagramTree1.Selection.First, DiagramTreeNode), ExpandorCollapseDetail)
        End If
        DiagramTree1.Doc.Layout()

    End Sub
	
	''' <summary>
	''' Same clear, change and layout sequence as CollapseTree, but passes True so every node is
	''' expanded to the given detail level.
	''' </summary>
	Private Sub ExpandTree(ByVal ExpandorCollapseDetail As DiagramTreeNode.ExpandOrCollapseDetailEnum)
		
		DiagramTree1.Doc.Clear()
        DiagramTree1.ExpandCollapseNodesAll(True, ExpandorCollapseDetail)
        DiagramTree1.Doc.Layout()
		
	End Sub
	
	Private Sub OptSummaryForm_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim KeyCode As Integer = eventArgs.KeyCode
        ' Integer division by &H10000 keeps only the modifier bits of KeyData. For example,
        ' Ctrl+F1 has KeyData &H20070, which gives 2.
        Dim Shift As Integer = eventArgs.KeyData \ &H10000

        ' With Option Strict Off, And between the two comparisons acts as a logical And, and both
        ' sides are evaluated. A key press with any other modifier falls through to the F1 test.
        If eventArgs.Modifiers = Keys.Control And eventArgs.KeyCode = Keys.K Then
        ElseIf KeyCode = Keys.F1 Then
            ' F1 is tested by key code alone, so F1 with Shift, Ctrl or Alt also calls the Help
            ' button's click handler, which receives a new empty EventArgs.
            BTN_Help_Click(BTN_Help, New System.EventArgs())
        End If

    End Sub
	
	''' <summary>
	''' Returns True as soon as one junction that is set to be optimized uses the database at
	''' DBIndex and, for junction and flange costs, has a matching cost entry. Returns False when no
	''' junction qualifies, or when the database's category is not one of the three junction
	''' categories handled below.
	''' </summary>
	Private Function CheckJctCostsDBLinks(ByRef DBIndex As Integer, ByRef FieldNum As Integer) As Boolean
		
		Dim JctNum, JctIndex, RS_Index As Integer
		Dim Dependents As String
		Dim Node As System.Windows.Forms.TreeNode
		Dim Desc As String
		
		' In EXE_Mode a runtime error is skipped and execution resumes at the next statement. In
		' other modes errors propagate to the caller.
		If EXE_Mode Then
			On Error Resume Next
		End If
		' Junctions name the database they use by this description. The lookups below pass the
		' same description, read again from DatabaseObj.
		Desc = COMPDATA.DatabaseObj(DBIndex).Description

        Select Case COMPDATA.DatabaseObj(DBIndex).DBCategory

            Case COMPDATA.DBCategories.gFlangeCosts, COMPDATA.DBCategories.gJunctionCosts
                ' JctIndexes maps each list position 1 to MaxJctIndex to a slot in JctObj, so
                ' junctions are visited in list order. When MaxJctIndex is 0 the loop is skipped
                ' and the function falls through to False.
                For JctNum = 1 To MaxJctIndex
                    JctIndex = JctIndexes(JctNum)

                    With JctObj(JctIndex)
                        ' The >= test admits Optimize and every higher optimization level.
                        If .JctOptimizationLevel >= COMPDATA.JctOptimizeFlags.Optimize Then
                            If .IsCostDBUsed(Desc) Then

                                'Check Junctions
                                Dependents = COMPDATA.JunctionTypeText(.JctType) & ", " & .CustomName
                                ' The object key is the junction type text, a comma and a space,
                                ' then the custom name. DoesCostForObjectExist looks that key up
                                ' under this database's description.
                                If COMPDATA.JctCostDatabase.DoesCostForObjectExist(Dependents, COMPDATA.DatabaseObj(DBIndex).Description, COMPDATA.objtypesEnum.objtypeBoth) Then
                                    Return True
                                End If

                                'Check Pumps
                                If .JctType = JunctionTypeEnum.Pump Then
                                    ' This second lookup is reached only after the plain key has
                                    ' missed. It runs only for a pump of this type with more than
                                    ' one configuration, and appends the current configuration's
                                    ' text after a space.
                                    If .JPump.NumConfigs > 1 And .JPump.PumpType = PumpTypeEnum.GoulardsPumpType Then

                                        Dependents = Dependents & " " & CommonStrings.BuildPumpConfigReferToText(.JPump.PumpConfig(.JPump.CurrentConfig))
                                        If COMPDATA.JctCostDatabase.DoesCostForObjectExist(Dependents, COMPDATA.DatabaseObj(DBIndex).Description, COMPDATA.objtypesEnum.objtypeBoth) Then
                                            Return True
                                        End If

                                    End If
                                End If

                            End If
                        End If
                    End With
                Next JctNum

            ' For reliability costs, using the database is enough and no cost entry is looked up.
            ' IsCostDBUsed is called with True only in this category.
            Case COMPDATA.DBCategories.gReliabilityCosts
                For JctNum = 1 To MaxJctIndex
                    JctIndex = JctIndexes(JctNum)

                    With JctObj(JctIndex)
                        If .JctOptimizationLevel >= COMPDATA.JctOptimizeFlags.Optimize Then
                            If .IsCostDBUsed(Desc, True) Then
                                Return True
                            End If
                        End If
                    End With
                Next JctNum

            ' Range-set costs are matched through cost items rather than an object key. An item
            ' counts when it is a K-base cost, belongs to this database index, and its ObjTag
            ' resolves to the current junction.
            Case COMPDATA.DBCategories.gJctRangeSetCosts
                For JctNum = 1 To MaxJctIndex
                    JctIndex = JctIndexes(JctNum)

                    With JctObj(JctIndex)
                        If .JctOptimizationLevel >= COMPDATA.JctOptimizeFlags.Optimize Then
                            If .IsCostDBUsed(Desc) Then
                                ' Inside this With the leading dots refer to the junction cost
                                ' database, not the junction.
                                With COMPDATA.JctCostDatabase
                                    For RS_Index = 1 To .NumberOfCostItems
                                        If .CostItem(RS_Index).IsKBaseCost And .CostItem(RS_Index).CostDBIndex = DBIndex Then
                                            If JctIndex = WORKMOD.JctIndexFromTag(.CostItem(RS_Index).ObjTag) Then
                                                Return True
                                            End If
                                        End If
                                    Next RS_Index
                                End With
                            End If
                        End If
                    End With
                Next JctNum
        End Select

        Node = Nothing
		
		Return False
		
	End Function
	
	''' <summary>
	''' Adds child nodes under SectionKey in TVW_CostDBs for optimized junctions linked to the
	''' database at DBIndex, using the same selection rules as CheckJctCostsDBLinks. Each node key
	''' is SectionKey, then "-j", then the junction index text. Each node's Tag holds a
	''' DiagramTreeNode keyed by the junction index, typed as pump, control valve or general
	''' junction. Unlike the check, this does not stop at the first match. Junction and flange cost
	''' users are listed even when they have no matching data.
	''' </summary>
	Private Sub LoadJctCostsDBLinks(ByRef DBIndex As Integer, ByRef FieldNum As Integer, ByRef SectionKey As String)
		
		Dim JctNum, JctIndex, RS_Index As Integer
		Dim NodeKey, Dependents As String
		Dim Node As System.Windows.Forms.TreeNode
        Dim Desc As String
        Dim JctNode As DiagramTreeNode
        Dim ReliabilityNode As DiagramTreeNode
        Dim RangeSetNode As DiagramTreeNode
        Dim Success As Boolean

        If EXE_Mode Then
			On Error Resume Next
		End If
		Desc = COMPDATA.DatabaseObj(DBIndex).Description


        Select Case COMPDATA.DatabaseObj(DBIndex).DBCategory

            Case COMPDATA.DBCategories.gFlangeCosts, COMPDATA.DBCategories.gJunctionCosts
                For JctNum = 1 To MaxJctIndex
                    JctIndex = JctIndexes(JctNum)

                    With JctObj(JctIndex)
                        If .JctOptimizationLevel >= COMPDATA.JctOptimizeFlags.Optimize Then
                            ' Every qualifying junction reaches here, not just the first, because
                            ' nothing returns early.
                            If .IsCostDBUsed(Desc, False) Then

                                NodeKey = SectionKey & "-j" & CommonStrings.ToSTR(JctIndex)

                                ' Success is reset for each junction so a hit on an earlier
                                ' junction does not carry over to this one.
                                Success = False
                                Dependents = COMPDATA.JunctionTypeText(.JctType) & ", " & .CustomName
                                If COMPDATA.JctCostDatabase.DoesCostForObjectExist(Dependents, COMPDATA.DatabaseObj(DBIndex).Description, COMPDATA.objtypesEnum.objtypeBoth) Then
                                    Success = True

                                ' The pump-configuration key is tried only when the plain key
                                ' misses, in the same order as CheckJctCostsDBLinks.
                                ElseIf .JctType = JunctionTypeEnum.Pump Then
                                    If .JPump.NumConfigs > 1 And .JPump.PumpType = PumpTypeEnum.GoulardsPumpType Then

                                        Dependents = Dependents & " " & CommonStrings.BuildPumpConfigReferToText(.JPump.PumpConfig(.JPump.CurrentConfig))
                                        If COMPDATA.JctCostDatabase.DoesCostForObjectExist(Dependents, COMPDATA.DatabaseObj(DBIndex).Description, COMPDATA.objtypesEnum.objtypeBoth) Then
                                            Success = True
                                        End If

                                    End If
                                End If
                                ' The tag node's type follows the junction type; any type other
                                ' than pump or control valve becomes a general junction node.
                                Select Case .JctType
                                    Case JunctionTypeEnum.Pump : JctNode = New DiagramTreeNode(DiagramTreeNodeTypeEnum.TreeNodeTypePump, CStr(JctIndex), True)
                                    Case JunctionTypeEnum.ControlValve : JctNode = New DiagramTreeNode(DiagramTreeNodeTypeEnum.TreeNodeTypeControlValve, CStr(JctIndex), True)
                                    Case Else : JctNode = New DiagramTreeNode(DiagramTreeNodeTypeEnum.TreeNodeTypeGeneralJunction, CStr(JctIndex), True)
                                End Select

                                ' A junction without a matching entry is still listed, with "
                                ' **no data**" after its name and the NoCostData image, so every
                                ' user of the database appears.
                                If Success Then
                                    Node = CommonControls.AddNodeToTreeView(TVW_CostDBs, SectionKey, NodeKey, .NumberAndName(True, 1, False), OptSumryNodeImgEnum.JunctionNormal, Nothing)
                                Else
                                    Node = CommonControls.AddNodeToTreeView(TVW_CostDBs, SectionKey, NodeKey, .NumberAndName(True, 1, False) & "  **no data**", OptSumryNodeImgEnum.NoCostData, Nothing)
                                End If
                                Node.Tag = JctNode

                            End If
                        End If
                    End With

                Next JctNum

            ' For reliability costs, each optimized junction that uses the database is listed with
            ' the normal junction image; no cost entry is looked up, so none is marked as lacking
            ' data.
            Case COMPDATA.DBCategories.gReliabilityCosts
                For JctNum = 1 To MaxJctIndex
                    JctIndex = JctIndexes(JctNum)

                    With JctObj(JctIndex)
                        If .JctOptimizationLevel >= COMPDATA.JctOptimizeFlags.Optimize Then
                            If .IsCostDBUsed(Desc, True) Then

                                NodeKey = SectionKey & "-j" & CommonStrings.ToSTR(JctIndex)

                                Select Case .JctType
                                    Case JunctionTypeEnum.Pump : ReliabilityNode = New DiagramTreeNode(DiagramTreeNodeTypeEnum.TreeNodeTypePump, CStr(JctIndex), True)
                                    Case JunctionTypeEnum.ControlValve : ReliabilityNode = New DiagramTreeNode(DiagramTreeNodeTypeEnum.TreeNodeTypeControlValve, CStr(JctIndex), True)
                                    Case Else : ReliabilityNode = New DiagramTreeNode(DiagramTreeNodeTypeEnum.TreeNodeTypeGeneralJunction, CStr(JctIndex), True)
                                End Select

                                Node = CommonControls.AddNodeToTreeView(TVW_CostDBs, SectionKey, NodeKey, .NumberAndName(True, 1, False), OptSumryNodeImgEnum.JunctionNormal, Nothing)
                                Node.Tag = ReliabilityNode

                            End If
                        End If
                    End With
                Next JctNum

            Case COMPDATA.DBCategories.gJctRangeSetCosts
                For JctNum = 1 To MaxJctIndex
                    JctIndex = JctIndexes(JctNum)

                    With JctObj(JctIndex)

                        If .JctOptimizationLevel >= COMPDATA.JctOptimizeFlags.Optimize Then
                            If .IsCostDBUsed(Desc) Then
                                ' Inside this With the leading dots refer to the cost database.
                                ' That is why the junction is written out in full as
                                ' JctObj(JctIndex) below.
                                With COMPDATA.JctCostDatabase
                                    For RS_Index = 1 To .NumberOfCostItems

                                        If .CostItem(RS_Index).IsKBaseCost And .CostItem(RS_Index).CostDBIndex = DBIndex Then
                                            If JctIndex = WORKMOD.JctIndexFromTag(.CostItem(RS_Index).ObjTag) Then

                                                NodeKey = SectionKey & "-j" & CommonStrings.ToSTR(JctIndex)

                                                Select Case JctObj(JctIndex).JctType
                                                    Case JunctionTypeEnum.Pump : RangeSetNode = New DiagramTreeNode(DiagramTreeNodeTypeEnum.TreeNodeTypePump, CStr(JctIndex), True)
                                                    Case JunctionTypeEnum.ControlValve : RangeSetNode = New DiagramTreeNode(DiagramTreeNodeTypeEnum.TreeNodeTypeControlValve, CStr(JctIndex), True)
                                                    Case Else : RangeSetNode = New DiagramTreeNode(DiagramTreeNodeTypeEnum.TreeNodeTypeGeneralJunction, CStr(JctIndex), True)
                                                End Select

                                                Node = CommonControls.AddNodeToTreeView(TVW_CostDBs, SectionKey, NodeKey, JctObj(JctIndex).NumberAndName(True, 1, False), OptSumryNodeImgEnum.JunctionNormal, Nothing)
                                                Node.Tag = RangeSetNode

                                                ' Stops scanning cost items after the first match. A
                                                ' junction with several K-base items in this
                                                ' database therefore gets exactly one node, and its
                                                ' key is not added twice.
                                                Exit For

                                            End If
                                        End If

                                    Next RS_Index
                                End With
                            End If
                        End If
                    End With
                Next JctNum

        End Select

		Node = Nothing
		
	End Sub
	''' <summary>
	''' Returns True at the first pipe tied to the database at DBIndex that has matching data.
	''' FieldNum chooses the lookup: 12 uses the pipe cost database and 13 uses the add-loss cost
	''' database; any other value matches nothing. For pipe and add-loss costs, it first walks pipes
	''' reached through size range sets, then pipes optimized on their own. For pipe range-set
	''' costs, it matches cost items by tag.
	''' </summary>
	Private Function CheckPipeTypeCostsDBLinks(ByRef DBIndex As Integer, ByRef FieldNum As Integer) As Boolean

		Dim ItemNum, Kount, LossIndex, LossID As Integer
        Dim Dependents, AddLossName As String
        Dim DependentsAL As String
		Dim Node As System.Windows.Forms.TreeNode
		Dim Desc As String
		Dim DepNode As String
		Dim SectionKey As String
		Dim PipeNum, PipeIndex, NumRangeSets, RangeSet As Integer
		
		If EXE_Mode Then
			On Error Resume Next
		End If

        Desc = COMPDATA.DatabaseObj(DBIndex).Description


        Select Case COMPDATA.DatabaseObj(DBIndex).DBCategory

            Case COMPDATA.DBCategories.gPipeCosts, COMPDATA.DBCategories.gAddLossCosts
                'Check Pipe Size Range Sets
                NumRangeSets = Optimization.NumberOfProjectPipeSizeRanges
                ' Range sets are numbered 1 to NumRangeSets. With none, this pass is skipped and
                ' only the explicit-pipe pass below can find a match.
                For RangeSet = 1 To NumRangeSets
                    If Optimization.IsRangeSetCostDBUsed(RangeSet, Desc) Then

                        For PipeNum = 1 To MaxPipeIndex
                            PipeIndex = PipeIndexes(PipeNum)
                            With PipeObj(PipeIndex)
                                ' A pipe belongs to the range set when its range name equals the
                                ' set's name exactly, and it must also be discrete or dependent.
                                If .PipeSizeRangeName = Optimization.PipeSizeRange(RangeSet).Name And .IsPipeDiscreteOrDependent Then

                                    DepNode = SectionKey & "-p" & CommonStrings.ToSTR(PipeIndex)
                                    ' The pipe key joins material, size and material type with a
                                    ' comma and space. For example, material M, size S and type T
                                    ' give "M, S, T".
                                    Dependents = .Material & ", " & .Size & ", " & .MaterialType

                                    Select Case FieldNum
                                        Case 12
                                            If COMPDATA.PipeCostDatabase.DoesCostForObjectExist(Dependents, COMPDATA.DatabaseObj(DBIndex).Description, COMPDATA.objtypesEnum.objtypePipe) Then
                                                Return True
                                            End If

                                        Case 13
                                            ' Each add-loss slot that tests true is looked up in
                                            ' the add-loss cost database by its loss ID as text,
                                            ' not by name. The first ID with an entry ends the
                                            ' search.
                                            For Kount = 1 To PipeObj(PipeIndex).AddLossObj.NumAddLosses
                                                If PipeObj(PipeIndex).AddLossObj(Kount) Then
                                                    LossID = PipeObj(PipeIndex).AddLossObj.LossID(Kount)
                                                    LossIndex = PipeObj(PipeIndex).AddLossObj.LossIndex(Kount)

                                                    AddLossName = COMPDATA.AddLossMgr.AddLossItem(LossIndex).GetDisplayName(2, False)
                                                    DependentsAL = DepNode & "-ali" & CommonStrings.ToSTR(LossID)
                                                    If COMPDATA.AddLossCostDatabase.DoesCostForObjectExist(CommonStrings.ToSTR(LossID), COMPDATA.DatabaseObj(DBIndex).Description, COMPDATA.objtypesEnum.objtypeBoth) Then
                                                        Return True
                                                    End If

                                                End If
                                            Next Kount
                                    End Select

                                End If
                            End With
                        Next PipeNum
                    End If
                Next RangeSet

                'Check Explicit Pipes
                For PipeNum = 1 To MaxPipeIndex
                    ' This pass covers pipes whose flag equals Optimize exactly and that use the
                    ' database themselves, whether or not they belong to a range set.
                    PipeIndex = PipeIndexes(PipeNum)

                    With PipeObj(PipeIndex)
                        If .OptimizeFlag = PipeOptimizeFlags.Optimize Then
                            If .IsCostDBUsed(Desc) Then

                                Dependents = .Material & ", " & .Size & ", " & .MaterialType

                                Select Case FieldNum
                                    Case 12
                                        If COMPDATA.PipeCostDatabase.DoesCostForObjectExist(Dependents, COMPDATA.DatabaseObj(DBIndex).Description, COMPDATA.objtypesEnum.objtypePipe) Then
                                            Return True
                                        End If

                                    Case 13
                                        For Kount = 1 To PipeObj(PipeIndex).AddLossObj.NumAddLosses
                                            If PipeObj(PipeIndex).AddLossObj(Kount) Then
                                                LossID = PipeObj(PipeIndex).AddLossObj.LossID(Kount)
                                                LossIndex = PipeObj(PipeIndex).AddLossObj.LossIndex(Kount)

                                                AddLossName = COMPDATA.AddLossMgr.AddLossItem(LossIndex).GetDisplayName(2, False)
                                                DependentsAL = DepNode & "-ali" & CommonStrings.ToSTR(LossID)
                                                If COMPDATA.AddLossCostDatabase.DoesCostForObjectExist(CommonStrings.ToSTR(LossID), COMPDATA.DatabaseObj(DBIndex).Description, COMPDATA.objtypesEnum.objtypeBoth) Then
                                                    Return True
                                                End If
                                            End If
                                        Next Kount

                                End Select

                            End If
                        End If
                    End With
                Next PipeNum

            ' Range-set pipe costs are matched through K-base cost items of this database whose
            ' ObjTag resolves to the pipe. FieldNum 12 searches the pipe cost database and 13 the
            ' add-loss cost database.
            Case COMPDATA.DBCategories.gPipeRangeSetCosts
                For PipeNum = 1 To MaxPipeIndex
                    PipeIndex = PipeIndexes(PipeNum)

                    With PipeObj(PipeIndex)
                        If .OptimizeFlag > PipeOptimizeFlags.Optimize Then
                            RangeSet = Optimization.GetPipeSizeRangeNumber(.PipeSizeRangeName)
                            If RangeSet > 0 Then

                                Dependents = "Common Size Group: " & .PipeSizeRangeName
                            End If
                        ElseIf .OptimizeFlag = PipeOptimizeFlags.Optimize Then
                            Dependents = .Material & ", " & .Size & ", " & .MaterialType
                        End If

                        ' This test sits outside the optimize-flag branches above, so a pipe is
                        ' checked here whatever its optimize flag.
                        If .IsCostDBUsed(Desc) Then

                            DepNode = "None"
                            Select Case FieldNum
                                Case 12
                                    With COMPDATA.PipeCostDatabase
                                        ' Every pipe rescans the whole cost item list, so the work
                                        ' grows with the number of pipes times the number of
                                        ' items.
                                        For ItemNum = 1 To .NumberOfCostItems
                                            If .CostItem(ItemNum).IsKBaseCost And .CostItem(ItemNum).CostDBIndex = DBIndex Then
                                                If PipeIndex = WORKMOD.PipeIndexFromTag(.CostItem(ItemNum).ObjTag) Then
                                                    Return True
                                                End If
                                            End If
                                        Next ItemNum
                                    End With

                                Case 13
                                    With COMPDATA.AddLossCostDatabase
                                        For ItemNum = 1 To .NumberOfCostItems
                                            If .CostItem(ItemNum).IsKBaseCost And .CostItem(ItemNum).CostDBIndex = DBIndex Then
                                                If PipeIndex = WORKMOD.PipeIndexFromTag(.CostItem(ItemNum).ObjTag) Then
                                                    Return True
                                                End If
                                            End If
                                        Next ItemNum
                                    End With
                            End Select

                        End If
                    End With
                Next PipeNum
        End Select

		Node = Nothing
		
        ' Reached when no pipe matched, when FieldNum is neither 12 nor 13, or when the category
        ' is not one of those handled above.
        Return False

    End Function
End Class
