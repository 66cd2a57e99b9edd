' Builds the Assigned Cost Databases tree of the sizing summary form and drives the form's other
' trees, the diagram and the buttons. On load, pipes and junctions are first put in number order.
' LoadTrees then fills each TreeView: ShowDatabase adds one root per cost database and calls the
' pipe or junction link loader for each connected cost field. DiagramReload then copies the filled
' TreeViews into the diagram document and lays it out. PipeIndexes, filled by
' SortPipesAndJunctions, is read by the pipe link loader, so sorting must run before the first
' tree load. The Copy and File buttons fill the hidden summary list for the current tab and send
' its lines to the clipboard or a text file.
#Region "External Imports"

Option Strict Off
Option Explicit On

Imports System.Text
Imports Microsoft.VisualBasic.ControlChars
Imports VB = Microsoft.VisualBasic

#End Region

Partial Friend Class SizingSummary
    Inherits System.Windows.Forms.Form

#Region "Variables"

#End Region

#Region "SizingSummary - Manage Optimization Items With Assigned Cost Databases"

    ''' <summary>
    ''' Adds the children of one cost section node (SectionKey) for one database and one field,
    ''' where field 12 is pipe costs and field 13 is fitting and loss costs. The three parameters
    ''' are ByRef but are only read here. Each added node gets a DiagramTreeNode tag so the diagram
    ''' can link it back to a candidate set or a pipe. Node keys extend SectionKey with "-rs", "-p"
    ''' and "-ali" parts, so the same pipe gets a distinct key under each section and each range
    ''' set.
    ''' </summary>
    Private Sub LoadPipeTypeCostsDBLinks(ByRef DBIndex As Integer, ByRef FieldNum As Integer, ByRef SectionKey As String)
        ' In EXE mode any runtime error is skipped and the next statement runs, so a failed lookup
        ' leaves the previous loop's values in the working variables instead of stopping the tree
        ' load.
        If EXE_Mode Then On Error Resume Next
        Dim RangeSetNodeKey As String
        Dim AddLossNodeKey As String
        Dim TempNode As TreeNode
        Dim Identifier As String
        Dim RENVEVIAAddLoss As CAddLoss
        Dim AddLossStr As String
        Dim WorkingLossID As Integer
        Dim CostDBDesc As String
        Dim LoopAddLoss As Integer
        Dim LossID As Integer
        Dim RangeSetIndex As Integer
        Dim LoopIndex As Integer
        Dim LoopPipeTag As Integer
        Dim DBCostItem As Integer
        Dim PipeNodeKey As String
        Dim DTreeNode As DiagramTreeNode
        Dim PipeNode As CPipe

        ' Categories 2 and 3 match range sets and pipes to this database by this description text,
        ' while category 4 matches cost items by DBIndex.
        CostDBDesc = DatabaseObj(DBIndex).Description

        ' Categories 2, 3 and 4 have a branch here; ShowDatabase also lets category 5 through, but
        ' for it this Select adds no children under the section node.
        Select Case DatabaseObj(DBIndex).DBCategory

            Case 2, 3

                'Loop through RangeSets
                For RangeSetIndex = 1 To NumberOfProjectPipeSizeRanges

                    'Check to see if the RangeSet is used with the cost database - if so add the RangeSet to the list
                    If IsRangeSetCostDBUsed(RangeSetIndex, CostDBDesc) Then
                        ' With SectionKey "1-pc" and range set 2, the key is "1-pc-rs2" when
                        ' ToSTR(2) gives "2"; pipe keys below then become "1-pc-rs2-p7" for pipe
                        ' index 7.
                        RangeSetNodeKey = SectionKey & "-rs" & ToSTR(RangeSetIndex)
                        ' The candidate set tag carries the range set index as text, not the name,
                        ' so the diagram resolves it by position in PipeSizeRange.
                        DTreeNode = New DiagramTreeNode(DiagramTreeNodeTypeEnum.TreeNodeTypeCandidateSet, CStr(RangeSetIndex), True)
                        TempNode = AddNodeToTreeView(TVW_CostDBs, SectionKey, RangeSetNodeKey, "Candidate Set: " & PipeSizeRange(RangeSetIndex).Name, 5, Nothing)
                        TempNode.Tag = DTreeNode

                        'Loop through Pipes
                        For LoopIndex = 1 To MaxPipeIndex
                            ' PipeIndexes maps sorted position to a PipeObj index, so pipes are
                            ' listed in pipe number order rather than storage order.
                            LoopPipeTag = PipeIndexes(LoopIndex)
                            PipeNode = PipeObj(LoopPipeTag)
                            ' A pipe belongs under this range set only when its range name equals
                            ' the set's name exactly and it is discrete or dependent; other pipes
                            ' of the same set are left out.
                            If (PipeNode.PipeSizeRangeName = PipeSizeRange(RangeSetIndex).Name) And PipeNode.IsPipeDiscreteOrDependent Then

                                'Add the Pipe to the list
                                PipeNodeKey = RangeSetNodeKey & "-p" & ToSTR(LoopPipeTag)
                                ' Pipe costs are keyed by the triple "Material, Size,
                                ' MaterialType"; for example material A, size B and type C give
                                ' "A, B, C".
                                Identifier = PipeNode.Material & ", " & PipeNode.Size & ", " & PipeNode.MaterialType

                                'Get the cost associations of the PipeCosts
                                '----------------------------------------------
                                Select Case FieldNum

                                    Case 12

                                        ' A matching cost entry gives image 6 and the plain pipe
                                        ' label; no entry gives image 10 and the "  **no data**"
                                        ' suffix, so missing cost data stands out in the tree.
                                        If PipeCostDatabase.DoesCostForObjectExist(Identifier, COMPDATA.DatabaseObj(DBIndex).Description, objtypesEnum.objtypePipe) Then

                                            DTreeNode = New DiagramTreeNode(DiagramTreeNodeTypeEnum.TreeNodeTypePipe, CStr(LoopPipeTag), True)

                                            TempNode = AddNodeToTreeView(TVW_CostDBs, RangeSetNodeKey, PipeNodeKey, PipeNode.NumberAndName(True, 1, False), 6, Nothing)
                                            TempNode.Tag = DTreeNode
                                        Else
                                            DTreeNode = New DiagramTreeNode(DiagramTreeNodeTypeEnum.TreeNodeTypePipe, CStr(LoopPipeTag), True)

                                            TempNode = AddNodeToTreeView(TVW_CostDBs, RangeSetNodeKey, PipeNodeKey, PipeNode.NumberAndName(True, 1, False) & "  **no data**", 10, Nothing)
                                            TempNode.Tag = DTreeNode
                                        End If

                                    ' Field 13 lists the pipe's additional losses rather than the
                                    ' pipe itself; each loss node is tagged with the pipe type and
                                    ' the pipe index, so selecting it refers to the owning pipe.
                                    Case 13

                                        'Add the Pipe's additional losses to the list
                                        For LoopAddLoss = 1 To PipeObj(LoopPipeTag).AddLossObj.NumAddLosses
                                            ' Only loss slots whose entry tests True are listed;
                                            ' the loop bound still counts every slot.
                                            If PipeObj(LoopPipeTag).AddLossObj(LoopAddLoss) Then    'Added or default

                                                ' LossID is used for both the node key and the cost
                                                ' lookup, while LossIndex selects the display object
                                                ' from AddLossMgr; the two values are not
                                                ' interchangeable.
                                                LossID = PipeObj(LoopPipeTag).AddLossObj.LossID(LoopAddLoss)
                                                WorkingLossID = PipeObj(LoopPipeTag).AddLossObj.LossIndex(LoopAddLoss)
                                                RENVEVIAAddLoss = AddLossMgr.AddLossItem(WorkingLossID)
                                                AddLossStr = RENVEVIAAddLoss.GetDisplayName(2, False)

                                                ' For pipe key "1-alc-rs2-p7" and loss ID 40, the
                                                ' loss key is "1-alc-rs2-p7-ali40", which stays
                                                ' unique across pipes sharing the same loss type.
                                                AddLossNodeKey = PipeNodeKey & "-ali" & ToSTR(LossID)

                                                'Check the Fitting/Loss Cost Database
                                                'Issue 898 - additional losses available
                                                'Check should look at the cost item matrix of the current cost database and check 
                                                'for the presence of one or more associated cost items for a given fitting/loss ID.  
                                                'This data can be used to determine the available losses for a given cost database.
                                                If AddLossCostDatabase.DoesCostForObjectExist(ToSTR(LossID),
                                                                                              COMPDATA.DatabaseObj(DBIndex).Description, objtypesEnum.objtypeBoth) Then


                                                    'Add the Loss Coefficient to the list
                                                    DTreeNode = New DiagramTreeNode(DiagramTreeNodeTypeEnum.TreeNodeTypePipe, CStr(LoopPipeTag), True)

                                                    ' A loss with cost data uses image 7; the branch
                                                    ' below uses image 10 for a loss without cost data.
                                                    TempNode = AddNodeToTreeView(TVW_CostDBs, RangeSetNodeKey,
                                                                                 AddLossNodeKey, AddLossStr,
                                                                                 7, Nothing)
                                                    TempNode.Tag = DTreeNode

                                                Else    'Not in database

                                                    'Add the Loss Coefficient to the list
                                                    DTreeNode = New DiagramTreeNode(DiagramTreeNodeTypeEnum.TreeNodeTypePipe, CStr(LoopPipeTag), True)

                                                    ' Image 10 marks the loss as having no cost data in
                                                    ' this database; unlike the pipe branches and the
                                                    ' non-range-set loop, no text suffix is added here.
                                                    TempNode = AddNodeToTreeView(TVW_CostDBs, RangeSetNodeKey,
                                                                                 AddLossNodeKey, AddLossStr,
                                                                                 10, Nothing)
                                                    TempNode.Tag = DTreeNode

                                                End If
                                            End If

                                        Next LoopAddLoss

                                End Select

                            End If
                        Next LoopIndex
                    End If


                Next RangeSetIndex

                'Loop through Pipes that are not part of a RangeSet
                For LoopIndex = 1 To MaxPipeIndex
                    ' This second pass covers pipes sized individually rather than through a
                    ' candidate set, and their nodes hang directly under SectionKey.
                    LoopPipeTag = PipeIndexes(LoopIndex)
                    PipeNode = PipeObj(LoopPipeTag)
                    ' Only pipes with OptimizeFlag 2 are considered here; pipes under range sets
                    ' were handled by the loop above.
                    If PipeNode.OptimizeFlag = 2 Then

                        'Check to see if the Pipe uses the cost database - if so add the pipe to the list
                        If PipeNode.IsCostDBUsed(CostDBDesc) Then

                            'Add the Pipe to the list
                            PipeNodeKey = SectionKey & "-p" & ToSTR(LoopPipeTag)
                            ' The same material, size and type triple as in the range set loop, so
                            ' pipe cost lookups match in both places.
                            Identifier = PipeNode.Material & ", " & PipeNode.Size & ", " & PipeNode.MaterialType

                            'Get the cost associations of the PipeCosts
                            '----------------------------------------------
                            Select Case FieldNum

                                ' The same presence test as above: image 6 for a pipe with cost
                                ' data, image 10 plus the "  **no data**" suffix for one without.
                                Case 12

                                    If PipeCostDatabase.DoesCostForObjectExist(Identifier, COMPDATA.DatabaseObj(DBIndex).Description, objtypesEnum.objtypePipe) Then

                                        DTreeNode = New DiagramTreeNode(DiagramTreeNodeTypeEnum.TreeNodeTypePipe, CStr(LoopPipeTag), True)

                                        TempNode = AddNodeToTreeView(TVW_CostDBs, SectionKey, PipeNodeKey, PipeNode.NumberAndName(True, 1, False), 6, Nothing)
                                        TempNode.Tag = DTreeNode
                                    Else
                                        DTreeNode = New DiagramTreeNode(DiagramTreeNodeTypeEnum.TreeNodeTypePipe, CStr(LoopPipeTag), True)

                                        TempNode = AddNodeToTreeView(TVW_CostDBs, SectionKey, PipeNodeKey, PipeNode.NumberAndName(True, 1, False) & "  **no data**", 10, Nothing)
                                        TempNode.Tag = DTreeNode
                                    End If


                                ' Loss nodes for individually sized pipes are parented to
                                ' SectionKey, with keys built from the pipe key plus "-ali" and
                                ' the loss ID.
                                Case 13

                                    'Add the Pipe's additional losses to the list
                                    For LoopAddLoss = 1 To PipeObj(LoopPipeTag).AddLossObj.NumAddLosses
                                        If PipeObj(LoopPipeTag).AddLossObj(LoopAddLoss) Then    'Added or default

                                            LossID = PipeObj(LoopPipeTag).AddLossObj.LossID(LoopAddLoss)
                                            WorkingLossID = PipeObj(LoopPipeTag).AddLossObj.LossIndex(LoopAddLoss)
                                            RENVEVIAAddLoss = AddLossMgr.AddLossItem(WorkingLossID)
                                            AddLossStr = RENVEVIAAddLoss.GetDisplayName(2, False)

                                            AddLossNodeKey = PipeNodeKey & "-ali" & ToSTR(LossID)

                                            'Check the Fitting/Loss Cost Database
                                            'Issue 898 - additional losses available
                                            'Check should look at the cost item matrix of the current cost database and check 
                                            'for the presence of one or more associated cost items for a given fitting/loss ID.  
                                            'This data can be used to determine the available losses for a given cost database.
                                            If AddLossCostDatabase.DoesCostForObjectExist(ToSTR(LossID),
                                                                                          COMPDATA.DatabaseObj(DBIndex).Description, objtypesEnum.objtypeBoth) Then

                                                'Add the Loss Coefficient to the list
                                                DTreeNode = New DiagramTreeNode(DiagramTreeNodeTypeEnum.TreeNodeTypePipe, CStr(LoopPipeTag), True)

                                                ' Image 7 marks a loss found in the fitting and loss
                                                ' cost database for this description.
                                                TempNode = AddNodeToTreeView(TVW_CostDBs, SectionKey, AddLossNodeKey, AddLossStr, 7, Nothing)
                                                TempNode.Tag = DTreeNode

                                            Else    'Not in database

                                                'Add the Loss Coefficient to the list
                                                DTreeNode = New DiagramTreeNode(DiagramTreeNodeTypeEnum.TreeNodeTypePipe, CStr(LoopPipeTag), True)

                                                ' Missing loss costs here get both image 10 and the
                                                ' "  **no data**" text.
                                                TempNode = AddNodeToTreeView(TVW_CostDBs, SectionKey, AddLossNodeKey, AddLossStr & "  **no data**", 10, Nothing)
                                                TempNode.Tag = DTreeNode

                                            End If
                                        End If

                                    Next LoopAddLoss

                            End Select

                        End If
                    End If
                Next LoopIndex


            ' For category 4, each pipe is shown once under the section if a base cost item of
            ' this database points at it; its label shows how the pipe is grouped.
            Case 4

                'Loop through Pipes
                For LoopIndex = 1 To MaxPipeIndex
                    LoopPipeTag = PipeIndexes(LoopIndex)
                    PipeNode = PipeObj(LoopPipeTag)

                    ' The identifier starts empty, so a pipe with OptimizeFlag below 2 that passes
                    ' the checks is labelled with a trailing " - " and nothing after it.
                    Identifier = ""
                    ' OptimizeFlag above 2 labels the pipe by its common size group, but only when
                    ' the group name resolves to a range number above zero.
                    If PipeNode.OptimizeFlag > 2 Then
                        RangeSetIndex = GetPipeSizeRangeNumber(PipeNode.PipeSizeRangeName)
                        If RangeSetIndex > 0 Then
                            Identifier = "Common Size Group: " & PipeNode.PipeSizeRangeName
                        End If

                    ElseIf PipeNode.OptimizeFlag = 2 Then
                        ' OptimizeFlag 2 labels the pipe by its material, size and type triple
                        ' instead.
                        Identifier = PipeNode.Material & ", " & PipeNode.Size & ", " & PipeNode.MaterialType

                    End If

                    'Check to see if the Pipe uses the cost database - if so add the pipe to the list
                    If PipeNode.IsCostDBUsed(CostDBDesc) Then

                        ' "None" marks that no matching cost item has been found yet; only a match
                        ' below replaces it with a real key.
                        PipeNodeKey = "None"
                        Select Case FieldNum

                            Case 12

                                With PipeCostDatabase
                                    ' A linear scan over all cost items, so the cost grows with
                                    ' cost items times pipes.
                                    For DBCostItem = 1 To .NumberOfCostItems
                                        ' Both conditions are evaluated, since And does not
                                        ' short-circuit; the item must be a base cost and belong
                                        ' to this database by index.
                                        If (.CostItem(DBCostItem).IsKBaseCost And (.CostItem(DBCostItem).CostDBIndex = DBIndex)) Then
                                            ' The cost item's object tag is turned into a pipe
                                            ' index before the comparison, because LoopPipeTag
                                            ' holds a PipeObj index, not a pipe number.
                                            If (LoopPipeTag = PipeIndexFromTag(.CostItem(DBCostItem).ObjTag)) Then

                                                'Add the Pipe to the list
                                                PipeNodeKey = SectionKey & "-p" & ToSTR(LoopPipeTag)

                                                ' One matching item is enough to list the pipe, so
                                                ' the scan stops at the first hit.
                                                Exit For

                                            End If
                                        End If
                                    Next
                                End With

                            ' Same scan as for field 12, but over the fitting and loss cost items.
                            Case 13

                                With AddLossCostDatabase
                                    For DBCostItem = 1 To .NumberOfCostItems
                                        If (.CostItem(DBCostItem).IsKBaseCost And (.CostItem(DBCostItem).CostDBIndex = DBIndex)) Then
                                            If (LoopPipeTag = PipeIndexFromTag(.CostItem(DBCostItem).ObjTag)) Then

                                                'Add the Pipe to the list
                                                PipeNodeKey = SectionKey & "-p" & ToSTR(LoopPipeTag)

                                                ' The first matching loss cost item is enough to
                                                ' list the pipe once, whatever losses it has.
                                                Exit For

                                            End If
                                        End If
                                    Next
                                End With


                        End Select

                        ' Pipes with no matching cost item are skipped, so category 4 never shows
                        ' "no data" entries.
                        If PipeNodeKey <> "None" Then
                            DTreeNode = New DiagramTreeNode(DiagramTreeNodeTypeEnum.TreeNodeTypePipe, CStr(LoopPipeTag), True)

                            ' The label is the pipe number and name, then " - " and the
                            ' identifier, for example "... - Common Size Group: G1" when the group
                            ' name is G1.
                            TempNode = AddNodeToTreeView(TVW_CostDBs, SectionKey, PipeNodeKey, PipeNode.NumberAndName(True, 1, False) & " - " & Identifier, 6, Nothing)
                            TempNode.Tag = DTreeNode
                        End If

                    End If
                Next LoopIndex

        End Select


        'VB6 BUG FIX:
        TempNode = Nothing

    End Sub

    ''' <summary>
    ''' Rebuilds TVW_CostDBs from scratch with one root per database of category 2 to 5. Under each
    ''' root it adds one section node for each connected cost field that has links, then fills the
    ''' section through the matching loader.
    ''' </summary>
    Private Sub ShowDatabase()

        If EXE_Mode Then On Error Resume Next

        Dim DBNodeKey As String
        Dim TempNode As TreeNode
        Dim DiagramNode As DiagramTreeNode
        Dim DBIndex As Integer
        Dim FieldIndex As Integer

        ' Clearing first keeps repeated LoadTrees calls from adding duplicate roots.
        TVW_CostDBs.Nodes.Clear()

        ' The image list must be set before nodes are added, because every node added below picks
        ' its icon by index from CostDBIcons.
        TVW_CostDBs.ImageList = CostDBIcons

        ' The following code will produce a error/help if the number of databases changes to multiple
        ' databases during the modification of old files, I have inserted code to eliminate any more
        ' that one -- No longer required can handle multiple DBs

        For DBIndex = 1 To NumDatabases
            ' Databases of any other category get no root node at all.
            If DatabaseObj(DBIndex).DBCategory = 2 _
               Or DatabaseObj(DBIndex).DBCategory = 3 _
               Or DatabaseObj(DBIndex).DBCategory = 4 _
               Or DatabaseObj(DBIndex).DBCategory = 5 Then

                ' The root key is the database index as text, and every child key is built on it,
                ' for example "1-pc" for pipe costs of database 1.
                DBNodeKey = ToSTR(DBIndex)
                DiagramNode = New DiagramTreeNode(DiagramTreeNodeTypeEnum.TreeNodeTypeDatabases, DBNodeKey, True)

                'Add the Database node
                TempNode = TVW_CostDBs.Nodes.Add(DBNodeKey, DatabaseObj(DBIndex).Description,
                                                 0, 0)
                TempNode.Tag = DiagramNode

                ' Fields are visited in index order, so sections appear in the order 11, 12, 13,
                ' 15 when all of them are connected.
                For FieldIndex = 1 To DatabaseObj(DBIndex).NumberOfFields

                    ' A field that is not connected adds nothing, not even an empty section.
                    If DatabaseObj(DBIndex).IsDBFieldConnected(FieldIndex) Then

                        Select Case FieldIndex

                            Case 11

                                ' The Check call runs before the section node is added, so a
                                ' database whose junction field has no links shows no "Junction
                                ' Costs" node.
                                If CheckJctCostsDBLinks(DBIndex, FieldIndex) Then

                                    Dim JctNodeKey As String = DBNodeKey & "-jc"
                                    Dim DiagramNode2 As New DiagramTreeNode(DiagramTreeNodeTypeEnum.TreeNodeTypeDatabaseJunctionCosts, DBNodeKey, True)
                                    Dim TempNode2 As TreeNode = AddNodeToTreeView(TVW_CostDBs, DBNodeKey, JctNodeKey, "Junction Costs", 2, Nothing)
                                    TempNode2.Tag = DiagramNode2

                                    LoadJctCostsDBLinks(DBIndex, FieldIndex, JctNodeKey)
                                End If

                            ' Field 15 uses the junction link check and loader like field 11, but
                            ' under an "-ec" key and without a DiagramTreeNode tag on its section
                            ' node.
                            Case 15

                                If CheckJctCostsDBLinks(DBIndex, FieldIndex) Then

                                    Dim EnergyNodeKey As String = DBNodeKey & "-ec"
                                    TempNode = AddNodeToTreeView(TVW_CostDBs, DBNodeKey, EnergyNodeKey, "Compressor/Fan Energy Costs", 9, Nothing)
                                    LoadJctCostsDBLinks(DBIndex, FieldIndex, EnergyNodeKey)
                                End If

                            Case 12

                                ' Fields 12 and 13 share the pipe check and loader; FieldIndex is
                                ' passed on so LoadPipeTypeCostsDBLinks can pick between pipe and
                                ' loss entries.
                                If CheckPipeTypeCostsDBLinks(DBIndex, FieldIndex) Then

                                    Dim PipeCostNodeKey As String = DBNodeKey & "-pc"
                                    Dim DiagramNode2 As New DiagramTreeNode(DiagramTreeNodeTypeEnum.TreeNodeTypeDatabasePipeCosts, DBNodeKey, True)
                                    Dim TempNode2 As TreeNode = AddNodeToTreeView(TVW_CostDBs, DBNodeKey, PipeCostNodeKey, "Pipe Costs", 1, Nothing)
                                    TempNode2.Tag = DiagramNode2

                                    LoadPipeTypeCostsDBLinks(DBIndex, FieldIndex, PipeCostNodeKey)
                                End If

                            Case 13

                                If CheckPipeTypeCostsDBLinks(DBIndex, FieldIndex) Then

                                    ' The "-alc" key prefixes every loss and pipe key made for
                                    ' this section, which keeps them apart from the "-pc" keys of
                                    ' the pipe cost section.
                                    Dim LossCostNodeKey As String = DBNodeKey & "-alc"
                                    Dim DiagramNode2 As New DiagramTreeNode(DiagramTreeNodeTypeEnum.TreeNodeTypeDatabaseFittingLossCosts, DBNodeKey, True)
                                    Dim TempNode2 As TreeNode = AddNodeToTreeView(TVW_CostDBs, DBNodeKey, LossCostNodeKey, "Fitting & Loss Costs", 3, Nothing)
                                    TempNode2.Tag = DiagramNode2

                                    LoadPipeTypeCostsDBLinks(DBIndex, FieldIndex, LossCostNodeKey)
                                End If


                        End Select

                    End If
                Next FieldIndex
            End If
        Next DBIndex

        'VB6 BUG FIX:
        TempNode = Nothing

    End Sub

    ''' <summary>
    ''' Fills PipeTags and JctTags with object numbers and PipeIndexes and JctIndexes with storage
    ''' indexes. It then sorts each tag array with its index array so position i gives the object
    ''' index of the i-th number in sort order. The tree loaders read PipeIndexes, so this must run
    ''' before LoadTrees.
    ''' </summary>
    Private Sub SortPipesAndJunctions()

        If EXE_Mode Then On Error Resume Next

        Dim LoopIndex As Integer

        '------------------------------------------------------------
        'Size data containers for sort based on Pipe and Junction name
        '------------------------------------------------------------
        If MaxPipeIndex > 0 Then
            ' ReDim to MaxPipeIndex makes slots 0 to MaxPipeIndex; slot 0 stays unused because the
            ' loops start at 1.
            ReDim PipeTags(MaxPipeIndex)
            ReDim PipeIndexes(MaxPipeIndex)

            For LoopIndex = 1 To MaxPipeIndex
                ' Before the sort, position i holds pipe i's number and index i; for example
                ' numbers 5, 2, 9 at indexes 1, 2, 3 should end up as 2, 5, 9 with indexes 2, 1,
                ' 3.
                PipeTags(LoopIndex) = PipeObj(LoopIndex).Number
                PipeIndexes(LoopIndex) = LoopIndex
            Next LoopIndex

            ' Both arrays and the count are passed so the index array is reordered along with the
            ' tags.
            Sort_Integer_Array_With_IntegerData(PipeTags, PipeIndexes, MaxPipeIndex, False)
        End If

        ' With no junctions, the junction arrays are left as they were; loops from 1 to 0 never
        ' read them.
        If MaxJctIndex > 0 Then
            ReDim JctTags(MaxJctIndex)
            ReDim JctIndexes(MaxJctIndex)

            For LoopIndex = 1 To MaxJctIndex
                JctTags(LoopIndex) = JctObj(LoopIndex).Number
                JctIndexes(LoopIndex) = LoopIndex
            Next LoopIndex

            Sort_Integer_Array_With_IntegerData(JctTags, JctIndexes, MaxJctIndex, False)
        End If

    End Sub

#End Region

#Region "SizingSummary - Manage Screen Controls"

    ''' <summary>
    ''' Closes the form; in EXE mode any error during closing is skipped.
    ''' </summary>
    Private Sub BTN_Close_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Close.Click
        If EXE_Mode Then On Error Resume Next

        Me.Close()

    End Sub

    ''' <summary>
    ''' Copies the summary for the current tab to the clipboard as one line per list item.
    ''' </summary>
    Private Sub BTN_Copy_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Copy.Click

        Dim TempString As String
        Dim LoopIndex As Integer

        ' The wait cursor is set before FillList so long summaries show progress; it is reset at
        ' the end.
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        'Fill Data Collection with Summary Information (Get Data)
        Select Case SSTab.SelectedIndex
            ' Tab index 0 has no case, so the list keeps whatever it last held and that is what
            ' gets copied.
            Case 1
                FillList(optSummaryEnum.optSummaryConstraints)
            Case 2
                FillList(optSummaryEnum.optSummaryRangeSets)
            Case 3
                FillList(optSummaryEnum.optSummaryLinking)
            Case 4
                FillList(optSummaryEnum.optSummaryCostDatabases)
        End Select

        ' LST_Summary is hidden on load and serves only as a line buffer for the Copy and File
        ' buttons.
        With LST_Summary
            ' An empty list leaves the clipboard unchanged.
            If .AFTList.Count <> 0 Then
                'Format the data
                TempString = .AFTList.Item(0).Name
                ' Lines are joined with CRLF and no trailing newline, so items A, B, C give "A"
                ' CRLF "B" CRLF "C".
                For LoopIndex = 1 To .AFTList.Count - 1
                    TempString = TempString & vbCrLf & LST_Summary.AFTList.Item(LoopIndex).Name
                Next LoopIndex

                ' The clipboard is cleared before the text is set, so no earlier data formats
                ' remain alongside the text.
                My.Computer.Clipboard.Clear()
                My.Computer.Clipboard.SetText(TempString)
            End If
        End With

        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Asks for a file name, then fills the summary for the current tab and writes it out, one line
    ''' per item.
    ''' </summary>
    Private Sub BTN_File_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_File.Click

        Dim LoopIndex As Integer
        Dim iOut As Integer
        Const ErrText As String = "The following error occurred while saving to file:"
        Dim Message As String = "Save Summary Data As"
        Dim Filter As String = "Text (*.txt)|*.txt|Data (*.dat)|*.dat"
        Dim DefaultExt As String = ".txt"
        Dim DefaultFileName As String = "*.txt"



        ' The dialog result only decides whether to go on; the path is later read from
        ' FORMMDI.CMDialogSave.FileName.
        Dim result As DialogResult = COMMON.DisplaySaveFileDialog(Message, Filter, DefaultExt, DefaultFileName, Me, Nothing, True)

        'User pressed the 'Cancel' button
        '-----------------------------
        If result = Windows.Forms.DialogResult.Cancel Then
            Exit Sub
        End If

        ' A nonzero Err.Number reports the dialog error with an indented message and stops before
        ' any file is opened.
        If Err.Number Then

            Dim ErrorMessage As New Text.StringBuilder()
            ErrorMessage.AppendLine(ErrText)
            ErrorMessage.AppendLine()
            ErrorMessage.Append(" "c, 6).AppendLine(CMDialogErrorCheck(Err.Number))
            COMMON.ShowMessage(ErrorMessage, MessageBoxButtons.OK, MessageBoxIcon.Error, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        'Fill Data Collection with Summary Information (Get Data)
        Select Case SSTab.SelectedIndex
            Case 1
                FillList(optSummaryEnum.optSummaryConstraints)
            Case 2
                FillList(optSummaryEnum.optSummaryRangeSets)
            Case 3
                FillList(optSummaryEnum.optSummaryLinking)
            Case 4
                FillList(optSummaryEnum.optSummaryCostDatabases)
        End Select


        ' FreeFile returns an unused file number, so this handle cannot collide with other open VB
        ' file channels.
        iOut = FreeFile()
        ' OpenMode.Output creates the file or overwrites an existing one.
        FileOpen(iOut, FORMMDI.CMDialogSave.FileName, OpenMode.Output)
        With LST_Summary
            For LoopIndex = 0 To .AFTList.Count - 1
                ' PrintLine ends every item with a newline, so unlike the clipboard copy the file
                ' has a trailing line break.
                PrintLine(iOut, LST_Summary.AFTList.Item(LoopIndex).Name)
            Next LoopIndex
        End With

        FileClose(iOut)

        System.Windows.Forms.Cursor.Current = Cursors.Default

    End Sub

    Private Sub BTN_Help_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Help.Click

        ' One of two help topics is opened, depending on whether automated sizing is used
        ' anywhere.
        If IsAutomatedSizingUsedAny() Then
            Get_Help(2501)
        Else
            Get_Help(605)
        End If

    End Sub

    ''' <summary>
    ''' Prepares the form and builds every tree once. The images are added before
    ''' SetOptSummaryImages, and sorting and the handler are set up before LoadTrees so the first
    ''' build reads sorted indexes and reports layout progress.
    ''' </summary>
    Private Sub OptSummaryForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        SetFonts(Me)
        SetFormStyles(Me, CommonControls.FormStyle.FormBase)

        ' Images are appended in this order, so they take positions 0 to 4 in IML_SSTab.
        IML_SSTab.Images.Add(My.Resources.aft16_Tree_View_New)
        IML_SSTab.Images.Add(My.Resources.Sizing_16x16_ShowStatus)
        IML_SSTab.Images.Add(My.Resources.Sizing_16x16_CandSets)
        IML_SSTab.Images.Add(My.Resources.Sizing_16x16_DesignReq)
        IML_SSTab.Images.Add(My.Resources.Sizing_16x16_CostDBs)

        SetOptSummaryImages()
        LST_Summary.Visible = False

        Me.ForeColor = SystemColors.WindowText

        SortPipesAndJunctions()

        ' Subscribed before LoadTrees so progress messages from the first layout already reach the
        ' status bar.
        AddHandler DiagramTree1.Doc.TreeLayoutProgress, AddressOf TreeLayoutProgress

        ' The first build leaves the pipes root out, whatever Chk_Pipes shows.
        LoadTrees(False)

        ' Zooming to fit has to follow the layout, since it depends on the bounds computed in
        ' LoadTrees.
        DoZoom("Fit", DiagramTree1)

    End Sub


#End Region


    ''' <summary>
    ''' Shows a layout progress message in the status item; DoEvents lets it repaint during a long
    ''' layout, and other pending input is also processed then.
    ''' </summary>
    Public Sub TreeLayoutProgress(ByVal msg As String)

        Me.tbiStatus.Caption = msg
        My.Application.DoEvents()

    End Sub

    ''' <summary>
    ''' Rebuilds every tree and the diagram without the pipes root.
    ''' </summary>
    Public Sub RefreshTrees()

        LoadTrees(False)

    End Sub

    ''' <summary>
    ''' Refills the four TreeViews, updates their node counts and rebuilds the diagram from them.
    ''' The Show calls must come before DiagramReload, because the diagram copies whatever the
    ''' TreeViews hold at that moment.
    ''' </summary>
    Public Sub LoadTrees(ByVal IncludePipes As Boolean)

        Me.Cursor = Cursors.WaitCursor
        ' DoEvents lets the wait cursor appear before the long rebuild starts.
        Application.DoEvents()

        ShowCommonSizeGroups()
        ShowConstraints()
        ShowRangeSets()
        ShowDatabase()

        SetTreeNodeCounts(TVW_Constraints)
        SetTreeNodeCounts(TVW_CostDBs)
        SetTreeNodeCounts(TVW_Links)
        SetTreeNodeCounts(TVW_RangeSets)

        DiagramReload(IncludePipes)

        ' Every rebuild returns the view to the first tab.
        SSTab.SelectedIndex = 0


        ' Bounds are recomputed after DiagramReload so the document size matches the new layout.
        DiagramTree1.Document.Bounds = DiagramTree1.ComputeDocumentBounds()
        DiagramTree1.Doc.UpdateDocumentBounds(Nothing)

        Me.Cursor = Cursors.Default


    End Sub

    ''' <summary>
    ''' Rebuilds with the pipes root only when Chk_Pipes is checked.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click

        LoadTrees(Chk_Pipes.Checked)

    End Sub

    ''' <summary>
    ''' Rebuilds the diagram document from the current TreeViews between BeginUpdate and EndUpdate.
    ''' It then hides and collapses the roots whose check boxes are cleared, and lays out the
    ''' result.
    ''' </summary>
    Public Sub DiagramReload(ByVal IncludePipes As Boolean)

        DiagramTree1.BeginUpdate()

        ' Clearing first removes the roots of the previous build, so repeated reloads do not stack
        ' trees.
        DiagramTree1.Doc.SetClearAll()

        ' The General Information root is built from a new, empty TreeView, so it adds only its
        ' root node.
        DiagramTree1.Doc.AddTree(New TreeView, "General Information")
        DiagramTree1.Doc.AddTree(TVW_Links, "Size/Cost Assignments")
        DiagramTree1.Doc.AddTree(TVW_RangeSets, "Candidate Sets")
        DiagramTree1.Doc.AddTree(TVW_Constraints, "Design Requirements")
        DiagramTree1.Doc.AddTree(TVW_CostDBs, "Assigned Cost Databases")

        ' Parents are set once all five trees are in, before the optional pipes root and before
        ' nodes are added to the view.
        DiagramTree1.Doc.SetParents()

        If IncludePipes Then
            ' The pipes root is added only on request, so its check box below has an effect only
            ' when IncludePipes was True.
            DiagramTree1.Doc.AddPipes("Pipes")
        End If

        DiagramTree1.Doc.AddNodes(DiagramTree1)


        'Issue 9.2.4
        For Each DRoot As DiagramTreeNode In DiagramTree1.Doc.Roots
            ' Each root with a cleared check box is collapsed and then hidden; General Information
            ' is always left as it is.
            Select Case DRoot.TreeNodeType

                Case DiagramTreeNodeTypeEnum.TreeNodeTypeRootGeneralInfo
                    'don't expand

                Case DiagramTreeNodeTypeEnum.TreeNodeTypeRootSizeCostAssign
                    If Me.chk_SizeCostAssign.Checked = False Then
                        DiagramTree1.ExpandCollapseNode(DRoot, DiagramTreeNode.ExpandOrCollapseDetailEnum.Collapse)
                        DRoot.Visible = False
                    End If

                Case DiagramTreeNodeTypeEnum.TreeNodeTypeRootCandidateSets
                    If Me.Chk_CandidateSets.Checked = False Then
                        DiagramTree1.ExpandCollapseNode(DRoot, DiagramTreeNode.ExpandOrCollapseDetailEnum.Collapse)
                        DRoot.Visible = False
                    End If

                Case DiagramTreeNodeTypeEnum.TreeNodeTypeRootDesignRequirements
                    If Me.chk_DesignRequirements.Checked = False Then
                        DiagramTree1.ExpandCollapseNode(DRoot, DiagramTreeNode.ExpandOrCollapseDetailEnum.Collapse)
                        DRoot.Visible = False
                    End If

                Case DiagramTreeNodeTypeEnum.TreeNodeTypeRootAssignedCostDatabases
                    If Me.chk_AssignedCostDatabases.Checked = False Then
                        DiagramTree1.ExpandCollapseNode(DRoot, DiagramTreeNode.ExpandOrCollapseDetailEnum.Collapse)
                        DRoot.Visible = False
                    End If

                Case DiagramTreeNodeTypeEnum.TreeNodeTypeRootPipes
                    If Me.Chk_Pipes.Checked = False Then
                        DiagramTree1.ExpandCollapseNode(DRoot, DiagramTreeNode.ExpandOrCollapseDetailEnum.Collapse)
                        DRoot.Visible = False
                    End If

            End Select
        Next

        'Issue 9.2.4
        DiagramTree1.Doc.SetExpanded()


        DiagramTree1.Doc.Clear()
        ' Layout runs last, after every root's visibility and expansion is settled, and it can
        ' raise the progress messages shown through TreeLayoutProgress.
        DiagramTree1.Doc.Layout()

        ' EndUpdate closes the BeginUpdate above, so all the changes are drawn in one pass.
        DiagramTree1.EndUpdate()

    End Sub

End Class
