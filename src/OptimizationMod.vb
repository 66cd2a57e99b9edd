' Supports pipe and control valve optimization: it dumps per-pipe and per-junction objective costs
' to a CSV, reads and writes control valve lists, writes pipe size ranges and constraint sets,
' picks the unit type for cost output parameters, and attaches matching cost database items to
' each unique pipe. All routines work on shared module-level state such as OptimizationData,
' CostSettings, CVLists, NumberOfProjectCVLists, UniquePipeSet and PipeSizeRange rather than on
' arguments. SaveCVOptParameters writes the control valve list layout that ReadCVListsFromFile
' parses: a header line "CV List n= name,count" followed by count item lines, each starting with
' n. SetPipeCosts and SetOutputCostUnits both branch on IsAutomatedSizingUsedAny, taking the
' category from OptimizationData when sizing is used and from CostSettings otherwise.
Option Strict Off
Option Explicit On
Imports System.Math
Imports System.IO
Imports EGIS.ShapeFileLib
Imports pbs.DATACOM.Graphing
Imports EGIS.Projections
Partial Module Optimization
    'CONSTRAINT MANAGERS

    'Pipe Optimization

    'Control Valve Optimization

    'Cost Optimization

#Region "Optimization Cost Debug"
    ''' <summary>
    ''' Recalculates every objective cost through CalcAllCosts, then builds one CSV row for each
    ''' pipe and junction at or above flgCalcObjective: index, P or J plus number, the objective
    ''' amount, then each cost-type amount. When ToFile is False the rows are still built and the
    ''' costs still recalculated, but nothing is written.
    ''' </summary>
    Friend Sub dbgPrintAllCosts(Optional ByRef ToFile As Boolean = False)

        Dim AllCostTypes() As optobjCostTypeEnum
        Dim TotalObjective As Double, CostLine As String
        Dim FileNumber As Integer, NumCostTypes As Integer, CostTypeIndex As Integer
        Dim dpPipeIndex As Integer, dpJctIndex As Integer, dpCostItem As Integer
        Dim dpPipeObj As CPipe, dpJctObj As CJctCommon

        ' Returning here also skips the CalcAllCosts recalculation below, so a zero optimize level
        ' leaves the stored cost amounts untouched.
        If OptimizationData.OptimizeLevel = 0 Then Exit Sub

        If ToFile Then
            ' A session's first dump creates or overwrites CostDebug.csv; later calls append, so
            ' repeated dumps pile up in one file.
            FileNumber = FreeFile()
            If OptDebugControl.CostDebugOpened = False Then
                FileOpen(FileNumber, BuildFilePath("CostDebug.csv", ProjFolders.Opt, 0), OpenMode.Output)
                OptDebugControl.CostDebugOpened = True 'wait to reset this flag until file is actually closed
            Else
                FileOpen(FileNumber, BuildFilePath("CostDebug.csv", ProjFolders.Opt, 0), OpenMode.Append)
            End If
        End If

        NumCostTypes = OptimizationData.NumObjectiveCostTypes
        ' ReDim to NumCostTypes gives slots 0..NumCostTypes; slot 0 stays unused so the array
        ' matches the 1-based ObjectiveCostType indexing. With zero cost types the copy loop never
        ' runs.
        ReDim AllCostTypes(NumCostTypes)
        For CostTypeIndex = 1 To NumCostTypes
            AllCostTypes(CostTypeIndex) = OptimizationData.ObjectiveCostType(CostTypeIndex)
        Next

        'Calc total objective for all pipes and jcts
        CalcAllCosts(NumCostTypes, AllCostTypes, TotalObjective, False, True)

        If ToFile Then
            ' The label ends with a comma so a spreadsheet puts the total in the second column.
            PrintLine(FileNumber, "Total Objective = ," & ToSTR(TotalObjective))
        End If

        'for all pipes
        For dpPipeIndex = 1 To MaxPipeIndex
            dpPipeObj = PipeObj(dpPipeIndex)
            ' Pipes below the flgCalcObjective threshold produce no row, so the number of CSV rows
            ' varies with the optimize flags.
            If dpPipeObj.OptimizeFlag >= OptimizeFlags.flgCalcObjective Then
                ' Row key is the array index then the pipe number, e.g. index 3 holding pipe 12
                ' gives "3,P12".
                CostLine = ToSTR(dpPipeIndex) & ",P" & ToSTR(dpPipeObj.Number)
                'get current pipe cost from item1 of cost array
                CostLine = CostLine & "," & ToSTR(dpPipeObj.CostTypeAmount(optobjCostTypeEnum.optobjCostTypeObjective))
                'get the rest of the array items for the pipe
                For dpCostItem = 1 To dpPipeObj.NumCostTypeAmounts(objtypesEnum.objtypePipe)
                    ' Columns after the objective follow cost-type positions 1 to the count that
                    ' NumCostTypeAmounts reports for the pipe object type.
                    CostLine = CostLine & "," & ToSTR(dpPipeObj.CostTypeAmount(dpCostItem))
                Next
                If ToFile Then
                    PrintLine(FileNumber, CostLine)
                End If

            End If
            ' Clears only this local reference; the pipe itself stays in PipeObj.
            dpPipeObj = Nothing
        Next

        'for all jcts
        For dpJctIndex = 1 To MaxJctIndex
            dpJctObj = JctObj(dpJctIndex)
            ' Junctions are filtered on JctOptimizationLevel rather than OptimizeFlag, against the
            ' same threshold.
            If dpJctObj.JctOptimizationLevel >= OptimizeFlags.flgCalcObjective Then
                CostLine = ToSTR(dpJctIndex) & ",J" & ToSTR(dpJctObj.Number)
                'get current jct cost from item1 of cost array
                CostLine = CostLine & "," & ToSTR(dpJctObj.CostTypeAmount(optobjCostTypeEnum.optobjCostTypeObjective))
                'get the rest of the array items for the jct
                For dpCostItem = 1 To dpJctObj.NumCostTypeAmounts
                    CostLine = CostLine & "," & ToSTR(dpJctObj.CostTypeAmount(dpCostItem))
                Next
                If ToFile Then
                    PrintLine(FileNumber, CostLine)
                End If
            End If
            dpJctObj = Nothing
        Next

        If ToFile Then
            ' CostDebugOpened stays True after closing, so the next call appends rather than
            ' recreating the file.
            FileClose(FileNumber)
        End If
    End Sub

#End Region

#Region "OPTIMIZATION File Read/Write Routines"
    'READOPT.VB/WRITEOPT.VB----------------------------------------------------------------------------------------------------

    '============================================================================================================================
    ' Sub    :  ReadCVListsFromFile
    ' Inputs :  FileNum - File number to add control valve lists from
    ' Outputs:  
    ' Purpose:  This is the file read for control valve lists.
    '-----------------------------------------------------------------------------------------------------------------------------

    Friend Sub ReadCVListsFromFile(ByRef FileNum As Integer)

        ' ITEM, err and IndexLC are shared by every Get*Data call; IndexLC is the parse position
        ' the calls advance along POINTSTR.
        Dim ITEM As Integer, err As Integer, ListAlreadyExists As Boolean, NumItemsInBlock As Integer, IDXULC As Integer, IndexLC As Integer, ListIndex As Integer, NumObjectsinList As Integer, CVIndex As Integer
        Dim POINTSTR As String, MESSG As String, CatVar As String, ComponentName As String

        ' In EXE mode a failing statement is skipped and the read continues, so a malformed line
        ' can leave a list partly filled instead of raising.
        If EXE_Mode Then On Error Resume Next

        ITEM = 0  '   separator type for reading items on input line of file

        ' A nonzero err from reading the block count returns before any list is added.
        NewReadNumberOfItems(FileNum, "Number Control Valve Lists", NumItemsInBlock, err, False)
        If err Then Return

        'For reading a block of several control valve lists
        For IDXULC = 1 To NumItemsInBlock
            POINTSTR = NewLineInput(FileNum)
            ' Any line not starting with "CV List" ends the whole read through Exit_Err, keeping
            ' the lists already added.
            If POINTSTR.Substring(0, 7) <> "CV List" Then GoTo Exit_Err
            ' Moves the parse position past the "=" so the name and item count that
            ' SaveCVOptParameters wrote after it are read in turn.
            IndexLC = POINTSTR.IndexOf("=") + 2
            GetStringData(POINTSTR, IndexLC, ITEM, CatVar, err, True)
            ' AddFluidComma here pairs with RemoveFluidComma in SaveCVOptParameters, so a name
            ' read back should compare equal to one saved.
            CatVar = AddFluidComma(CatVar, True)
            ListAlreadyExists = False
            ' Lists are matched by exact name; the first match stops the search.
            For ListIndex = 1 To NumberOfProjectCVLists
                If CVLists(ListIndex).ListName = CatVar Then
                    ListAlreadyExists = True
                    Exit For
                End If
            Next ListIndex
            ' A duplicate name is not loaded, but its item lines must still be consumed so the
            ' next read lands on the following "CV List" header.
            If ListAlreadyExists Then
                MESSG = "Control Valve List: " & CatVar & " already exists."
                ShowMessage(MESSG, MessageBoxButtons.OK, MessageBoxIcon.Warning, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
                GetIntegerData(POINTSTR, IndexLC, ITEM, NumObjectsinList, err)
                For ListIndex = 1 To NumObjectsinList
                    POINTSTR = NewLineInput(FileNum)
                Next ListIndex

            Else
                'increment the list count and resize list arrays
                NumberOfProjectCVLists = NumberOfProjectCVLists + 1
                ' ReDim Preserve grows the array by one and keeps existing lists; slot 0 stays
                ' unused.
                ReDim Preserve CVLists(NumberOfProjectCVLists)
                'associate items related to this list with current list
                With CVLists(NumberOfProjectCVLists)
                    .ListName = CatVar
                    ' The item count is the next field on the same header line, after the name.
                    GetIntegerData(POINTSTR, IndexLC, ITEM, .NumCVsInList, err)
                    ' With a zero count the item arrays are left unallocated and the item loop
                    ' below does not run.
                    If .NumCVsInList > 0 Then
                        ReDim .CVName(.NumCVsInList)
                        ReDim .CVCustomIndex(.NumCVsInList)
                        ReDim .CVSource(.NumCVsInList)
                    End If

                    'for each selected component in the control valve list
                    'read from file, make a list of selected component (could be different to pipe/jct list)


                    For CVIndex = 1 To .NumCVsInList
                        POINTSTR = NewLineInput(FileNum)
                        IndexLC = 1
                        GetIntegerData(POINTSTR, IndexLC, ITEM, NumObjectsinList, err)
                        ' Each item line must start with the list's position in this file block
                        ' (IDXULC), which is the ListIndex SaveCVOptParameters writes. On a
                        ' mismatch the list is emptied and item reading stops, so the remaining
                        ' item lines are read as headers and fail the "CV List" check, ending the
                        ' read.
                        If NumObjectsinList <> IDXULC Then
                            .NumCVsInList = 0
                            Exit For
                        End If
                        GetStringData(POINTSTR, IndexLC, ITEM, ComponentName, err, True)
                        ComponentName = AddFluidComma(ComponentName, True)
                        .CVName(CVIndex) = ComponentName
                        ' This read advances the parse position past the source field; the value
                        ' is then always replaced below.
                        GetIntegerData(POINTSTR, IndexLC, ITEM, .CVSource(CVIndex), err)
                        ' A positive custom index takes its source number from that custom
                        ' component's DBSourceNum; anything else is given source 0.
                        .CVCustomIndex(CVIndex) = GetCustomCompIndex(.CVName(CVIndex))
                        If .CVCustomIndex(CVIndex) > 0 Then
                            .CVSource(CVIndex) = CustomJctObj(.CVCustomIndex(CVIndex)).DBSourceNum
                        Else
                            .CVSource(CVIndex) = 0  'source is project database
                        End If

                    Next CVIndex
                End With
            End If
        Next IDXULC

' Reached either after all blocks are read or early from a bad header line.
Exit_Err:
    End Sub
    ''' <summary>
    ''' Writes the control valve lists in the layout ReadCVListsFromFile expects, then every control
    ''' valve constraint set. Example: list 1 named Main with two valves gives "CV List 1= Main,2"
    ''' followed by two lines such as "   1,V1, 0".
    ''' </summary>
    Friend Sub SaveCVOptParameters(ByRef FileNum As Integer)
        Dim I As Integer, IndexLC As Integer, ListIndex As Integer
        Dim outLine As String

        If EXE_Mode Then On Error Resume Next

        ' A blank line separates this section from whatever precedes it in the file.
        PrintLine(FileNum, " ")
        PrintLine(FileNum, "[CONTROL VALVE LISTS]")
        PrintLine(FileNum, "Number Control Valve Lists =" & ToSTR(NumberOfProjectCVLists))
        For ListIndex = 1 To NumberOfProjectCVLists
            With CVLists(ListIndex)
                outLine = "CV List " & ToSTR(ListIndex) & "= " & RemoveFluidComma(.ListName, "", True)
                outLine = outLine & "," & ToSTR(.NumCVsInList)
                PrintLine(FileNum, outLine)
                For IndexLC = 1 To .NumCVsInList
                    ' Three spaces of padding, then the list number that the reader checks against
                    ' the list's position in the block.
                    outLine = "".PadLeft(3) & ToSTR(ListIndex)
                    outLine = outLine & "," & RemoveFluidComma(.CVName(IndexLC), "", True)
                    ' The source number goes last; the reader parses it as an integer after the
                    ' name.
                    outLine = outLine & ", " & ToSTR(.CVSource(IndexLC))
                    PrintLine(FileNum, outLine)
                Next
            End With
        Next ListIndex

        PrintLine(FileNum, " ")
        PrintLine(FileNum, "[CONTROL VALVE CONSTRAINT SETS]")
        With CVConstraints
            PrintLine(FileNum, "Number Constraint Sets =" & ToSTR(.NumConstraintSets))
            For I = 1 To .NumConstraintSets
                ' Every set is written, so the set index and its number in the file are the same
                ' value.
                .WriteConstraintSet(I, FileNum, I)
            Next I
        End With
    End Sub

#End Region

#Region "Set all output param units"
    ''' <summary>
    ''' Sets the unit type for the cost output parameters. OptimizationCategory -1 derives the
    ''' category and cost type from the current settings; any other value is taken directly with
    ''' OptimizationItem as the cost type. The chosen unit type is applied to pipe parameter 121 and
    ''' junction parameter 43, and also to pipe-opt parameters 6 and 19 when sizing is used.
    ''' </summary>
    Friend Sub SetOutputCostUnits(ByRef OptimizationCategory As Integer, ByRef OptimizationItem As Integer)
        Dim Units As Integer
        Dim IDX As Integer
        Dim optObjectiveCategory As optobjCategoryEnum
        Dim optObjectiveCostType As optobjCostTypeEnum
        Dim UnitFamily As String

        If EXE_Mode Then On Error Resume Next

        If OptimizationCategory = -1 Then
            'use general settings
            If IsAutomatedSizingUsedAny() Then
                ' A category of zero or below falls back to monetary.
                If OptimizationData.ObjectiveCategory > 0 Then
                    optObjectiveCategory = OptimizationData.ObjectiveCategory
                    Select Case optObjectiveCategory
                        Case optobjCategoryEnum.optobjCatEngineering
                            ' Only the engineering category needs a cost type, and it takes the
                            ' first objective cost type; a monetary category maps straight to its
                            ' unit type below.
                            optObjectiveCostType = OptimizationData.ObjectiveCostType(1)

                    End Select
                Else
                    optObjectiveCategory = optobjCategoryEnum.optobjCatMonetary
                End If
            Else
                If CostSettings.CostDataType > 0 Then
                    optObjectiveCategory = CostSettings.CostDataType
                    Select Case optObjectiveCategory
                        Case optobjCategoryEnum.optobjCatEngineering
                            optObjectiveCostType = CostSettings.CostType(1)

                    End Select
                Else
                    optObjectiveCategory = optobjCategoryEnum.optobjCatMonetary
                End If
            End If
        Else
            optObjectiveCategory = OptimizationCategory
            optObjectiveCostType = OptimizationItem
        End If

        ' A category other than engineering or monetary, or an engineering cost type not listed
        ' here, leaves Units at 0.
        Select Case optObjectiveCategory
            Case optobjCategoryEnum.optobjCatEngineering
                Select Case optObjectiveCostType
                    Case optobjCostTypeEnum.optobjCostTypeFlowVolume
                        Units = 2
                    Case optobjCostTypeEnum.optobjCostTypeInnerSurface
                        Units = 1
                    Case optobjCostTypeEnum.optobjCostTypePipeFluidWeight, optobjCostTypeEnum.optobjCostTypePipeWeight
                        Units = 28
                End Select
            Case optobjCategoryEnum.optobjCatMonetary
                Units = 20
        End Select

        'Special: Engr units
        'set param units for pipe/jct
        With PipeOutputParams(121)
            ' When the displayed unit is outside the family of the new unit type, the display slot
            ' at that parameter's output order position is reset to the preferred unit for the
            ' type.
            .UnitType = Units
            UnitFamily = GetOutputUnitsForType(objtypesEnum.objtypePipe, 121)
            'If the stored unit is not in the correct family, reset it
            If IsUnitsInFamily(Units, UnitFamily) = False Then
                'check order for pipes
                IDX = GetOutputParameterOrder(objtypesEnum.objtypePipe, 121)
                OutputData.DisplayOrderPipe(IDX).OutputDisplayUnits = ParameterData.PreferredUnits(Units)
            End If
        End With
        With JctOutputParams(43)
            .UnitType = Units
            UnitFamily = GetOutputUnitsForType(objtypesEnum.objtypeJct, 43)
            'If the stored unit is not in the correct family, reset it
            If IsUnitsInFamily(Units, UnitFamily) = False Then
                'check order for jcts
                IDX = GetOutputParameterOrder(objtypesEnum.objtypeJct, 43)
                OutputData.DisplayOrderJct(IDX).OutputDisplayUnits = ParameterData.PreferredUnits(Units)
            End If
        End With

        'if sizing is used in job, set units for pipe opt and valve opt and loop opt objective
        If IsAutomatedSizingUsedAny() Then
            ' The pipe-opt output parameters are updated only when automated sizing is used
            ' anywhere; otherwise their unit types stay as they were.
            With PipeOptOutputParams(6)
                .UnitType = Units
                UnitFamily = GetOutputUnitsForType(objtypesEnum.objtypePipeOptOutput, 6)
                'If the stored unit is not in the correct family, reset it
                If IsUnitsInFamily(Units, UnitFamily) = False Then
                    'check order for pipe opt output
                    IDX = GetOutputParameterOrder(objtypesEnum.objtypePipeOptOutput, 6)
                    OutputData.DisplayOrderPipeOpt(IDX).OutputDisplayUnits = ParameterData.PreferredUnits(Units)
                End If
            End With
            With PipeOptOutputParams(19)
                .UnitType = Units
                UnitFamily = GetOutputUnitsForType(objtypesEnum.objtypePipeOptOutput, 19)
                'If the stored unit is not in the correct family, reset it
                If IsUnitsInFamily(Units, UnitFamily) = False Then
                    'check order for pipe opt output
                    IDX = GetOutputParameterOrder(objtypesEnum.objtypePipeOptOutput, 19)
                    OutputData.DisplayOrderPipeOpt(IDX).OutputDisplayUnits = ParameterData.PreferredUnits(Units)
                End If
            End With
        End If

        ' UserCostUnits is set on every call, including when Units stayed 0.
        CostSettings.UserCostUnits = ParameterData.PreferredUnits(Units)
    End Sub
#End Region
#Region "Optimization Setting costs"

    '============================================================================================================================
    ' Sub    :  SetPipeCosts
    ' Inputs :  none
    ' Outputs:  none
    ' Purpose:  Get all cost items associated with pipes, populate unique pipe cost info
    '-----------------------------------------------------------------------------------------------------------------------------

    Friend Sub SetPipeCosts()
        ' Points first at the pipe cost database and then at the add-loss cost database, so one
        ' matching loop serves both lists.
        Dim ListTypein As CCostManager
        Const CostItem = 1
        Const AddLossItem = 2
        Dim ListTypeLoop As Integer, ListLBA As Integer, ItemLBA As Integer, ObjBaseTag As Integer
        Dim UniquePipeLBA As Integer, AddLossID As Integer, AddLossLBA As Integer
        Dim PermCostDB As String
        Dim ItemMN1 As Integer, ItemCV3 As Integer, ItemMN3 As Integer
        Dim UPPipePart1Index As Integer, UPPipePart2Index As Integer, UPPipePart3Index As Integer
        Const Part1 As Integer = 1
        Const Part2 As Integer = 2
        Const Part3 As Integer = 3

        ' Errors are skipped only when both EXE_Mode and ErrorTrap are set.
        If EXE_Mode And ErrorTrap Then On Error Resume Next

        ' An engineering objective attaches no cost items at all, and CostDataAvailable flags keep
        ' their previous values.
        If IsAutomatedSizingUsedAny() Then
            If OptimizationData.ObjectiveCategory = optobjCategoryEnum.optobjCatEngineering Then Exit Sub
        Else
            If CostSettings.CostDataType = optobjCategoryEnum.optobjCatEngineering Then Exit Sub
        End If

        'for each pipe found in unique pipe list (only calc per unique pipe type/mat/size)

        For UniquePipeLBA = 1 To UniquePipeSet.NumUniquePipes

            With UniquePipeSet(UniquePipeLBA)

                ' The unique pipe's three part indices are what non-base cost items are matched
                ' against below.
                UPPipePart1Index = .GetMSTPartIndex(Part1)
                UPPipePart2Index = .GetMSTPartIndex(Part2)
                UPPipePart3Index = .GetMSTPartIndex(Part3)

                ' Reset for each unique pipe before matching, so the flag reflects only this pass.
                .CostDataAvailable = False

            End With 'UNIQUEPIPE
            ' Two passes: loop value 1 uses the pipe cost list and 2 the add-loss list.
            For ListTypeLoop = 1 To 2
                Select Case ListTypeLoop
                    Case CostItem
                        ListTypein = PipeCostDatabase
                    Case AddLossItem
                        ListTypein = AddLossCostDatabase
                End Select

                For ListLBA = 1 To ListTypein.NumberOfCostItems
                    ItemLBA = 0  'reset each time, 0 flags no cost data for this pipe, this list
                    Dim ItemMNS As Integer, ItemMNP As Integer

                    ' Base items match by tag: the item applies if its ObjTag equals a positive
                    ' pipe number in the unique pipe. For a negative entry, it applies if the
                    ' tagged pipe's size range name equals the name of the size range at the
                    ' entry's absolute value. A match is then dropped if its cost database is not
                    ' used by this unique pipe.
                    If ListTypein.CostItem(ListLBA).IsKBaseCost Then
                        'match if obj tag = pipe number of pipe for this objindex
                        ObjBaseTag = ListTypein.CostItem(ListLBA).ObjTag
                        With UniquePipeSet(UniquePipeLBA)
                            For ItemCV3 = 1 To .NumPipes
                                If .PipeNumber(ItemCV3) > 0 Then
                                    If ObjBaseTag = .PipeNumber(ItemCV3) Then
                                        ItemLBA = ListLBA
                                        Exit For
                                    End If
                                ElseIf .PipeNumber(ItemCV3) < 0 Then
                                    ItemMN1 = PipeIndexFromTag(ObjBaseTag)
                                    If PipeObj(ItemMN1).PipeSizeRangeName = PipeSizeRange(Abs(.PipeNumber(ItemCV3))).Name Then
                                        ItemLBA = ListLBA
                                        Exit For
                                    End If
                                End If
                            Next ItemCV3
                        End With 'UNIQUEPIPE
                        If ItemLBA > 0 Then
                            With UniquePipeSet(UniquePipeLBA)
                                PermCostDB = ListTypein.CostItem(ItemLBA).CostDBDesc
                                If Not .IsCostDBUsed(PermCostDB) Then
                                    ItemLBA = 0
                                End If
                            End With
                        End If
                    Else
                        ' Non-base items match part by part, with 0 acting as a wildcard. For
                        ' unique pipe parts 5,7,2: an item 5,7,0 matches, an item 5,7,3 does not,
                        ' an item 0 in part 1 matches anything, and an item 5,0,x has its part 3
                        ' looked up using the pipe's part 2 before comparing.
                        With ListTypein.CostItem(ListLBA)
                            ItemMNP = .GetMSTPartIndex(Part1, 0)
                            If .IsKBaseCost = False Then
                                If UPPipePart1Index = ItemMNP Then
                                    ItemMNS = .GetMSTPartIndex(Part2, 0)
                                    If UPPipePart2Index = ItemMNS Then
                                        ItemMN3 = .GetMSTPartIndex(Part3, 0)
                                        If UPPipePart3Index = ItemMN3 Or ItemMN3 = 0 Then
                                            ItemLBA = ListLBA
                                        End If
                                    ElseIf ItemMNS = 0 Then
                                        ItemMN3 = .GetMSTPartIndex(Part3, UPPipePart2Index)
                                        If UPPipePart3Index = ItemMN3 Or ItemMN3 = 0 Then
                                            ItemLBA = ListLBA
                                        End If
                                    End If
                                ElseIf ItemMNP = 0 Then
                                    ItemLBA = ListLBA
                                End If
                            End If
                        End With 'LISTTYPEIN.COSTITEM

                        If ItemLBA > 0 Then
                            ' Pipe and add-loss items also require their cost database to be used
                            ' by this unique pipe; items referring to other types skip this check.
                            Select Case ListTypein.CostItem(ItemLBA).RefersToType
                                Case objtypesEnum.objtypePipe
                                    With UniquePipeSet(UniquePipeLBA)
                                        PermCostDB = ListTypein.CostItem(ItemLBA).CostDBDesc
                                        If Not .IsCostDBUsed(PermCostDB) Then
                                            ItemLBA = 0
                                        End If
                                    End With
                                Case objtypesEnum.objtypePipeAddLoss
                                    With UniquePipeSet(UniquePipeLBA)
                                        PermCostDB = ListTypein.CostItem(ItemLBA).CostDBDesc
                                        If Not .IsCostDBUsed(PermCostDB) Then
                                            ItemLBA = 0
                                        End If
                                    End With
                            End Select
                        End If
                        'if cost item refers to type addloss, but pipe does not have this addloss associated, remove cost
                        'only applies if not "base" costs
                        If ItemLBA > 0 Then
                            If ListTypein.CostItem(ItemLBA).RefersToType = objtypesEnum.objtypePipeAddLoss Then
                                ' RefersToName holds the add-loss ID as text and is converted to
                                ' an integer to compare with the unique pipe's AddLossID list.
                                AddLossID = CInt(ListTypein.CostItem(ItemLBA).RefersToName)
                                AddLossLBA = 0
                                With UniquePipeSet(UniquePipeLBA)
                                    For ItemCV3 = 1 To .NumAddLossIDs
                                        If .AddLossID(ItemCV3) = AddLossID Then
                                            AddLossLBA = ItemCV3
                                            Exit For
                                        End If
                                    Next ItemCV3
                                End With
                                'if add loss for this pipe not used, delete cost item
                                If AddLossLBA = 0 Then
                                    ItemLBA = 0
                                End If
                            End If
                        End If
                    End If
                    ' With sizing in use, a match is kept only if its cost type is used in sizing
                    ' or listed as info-only; otherwise it is dropped. The GoTo skips the reset.
                    If IsAutomatedSizingUsedAny() And ItemLBA > 0 Then
                        If IsCostTypeUsedInSizing(ListTypein.CostItem(ItemLBA).CostType) Then GoTo DontResetItem
                        If OptimizationData.InfoOnlyCostTypes.Contains(ListTypein.CostItem(ItemLBA).CostType) Then GoTo DontResetItem
                        ItemLBA = 0
                    End If
DontResetItem:
                    ' Only items referring to the pipe type set CostDataAvailable, so add-loss
                    ' costs alone never mark a unique pipe as having cost data.
                    If ItemLBA > 0 Then
                        With UniquePipeSet(UniquePipeLBA)
                            .AddCost(ListTypein.CostItem(ItemLBA), False)
                            If ListTypein.CostItem(ItemLBA).RefersToType = objtypesEnum.objtypePipe Then
                                UniquePipeSet(UniquePipeLBA).CostDataAvailable = True
                            End If
                        End With
                    End If

                Next ListLBA
            Next ListTypeLoop
        Next UniquePipeLBA
        ' Releases the local reference to the last cost database used.
        ListTypein = Nothing
    End Sub
#End Region
    ''' <summary>
    ''' Size ranges StartRange..EndRange and constraint sets StartConstraint..EndConstraint are
    ''' renumbered from 1 in the file. For example, ranges 4 to 6 write a count of 3 and "Range
    ''' 1".."Range 3". A section is written only when both of its bounds are positive.
    ''' </summary>
    Friend Sub SavePipeOptParameters(ByRef FileNum As Integer, ByRef StartRange As Integer, ByRef EndRange As Integer, ByRef StartConstraint As Integer, ByRef EndConstraint As Integer)
        '-----------------------------------------------------------------------------------------------------------------------------
        'Inputs:        FileNum - File to write to
        'Outputs:       none
        'Routines Called:   PrintLine
        'Purpose:       This routine Writes optimization parameters related to pipe size range
        '-----------------------------------------------------------------------------------------------------------------------------

        Dim outline As String, I As Integer, ObjIndex As Integer, ltyp As Integer, DIndex As Integer

        If EXE_Mode Then On Error Resume Next

        If StartRange > 0 And EndRange > 0 Then
            PrintLine(FileNum, " ")
            PrintLine(FileNum, "[PIPE SIZE RANGES]")
            PrintLine(FileNum, "Number Size Ranges =" & ToSTR(EndRange - StartRange + 1))

            For ObjIndex = StartRange To EndRange

                With PipeSizeRange(ObjIndex)
                    outline = "Range " & ToSTR(ObjIndex - StartRange + 1) & "= " & RemoveFluidComma(.Name, "", True)
                    ' Str, unlike ToSTR, puts a leading space before non-negative numbers, so
                    ' these fields carry that space in the file.
                    outline = outline & "," & Str(.DiameterVariation)
                    outline = outline & ", " & .Material
                    outline = outline & "," & Str(.NumDiscreteSizes)
                    ' The three NA fields hold column positions, keeping the cost database count
                    ' in the eighth field and the database names after it.
                    outline = outline & ",NA"
                    outline = outline & ",NA"
                    outline = outline & ",NA" 'keep this space in the array for power law info
                    outline = outline & "," & ToSTR(.NumCostDBsUsed)
                    For I = 1 To .NumCostDBsUsed
                        outline = outline & "," & RemoveFluidComma(.CostDBDesc(I), "", True)
                    Next I

                    PrintLine(FileNum, outline)
                    For DIndex = 1 To .NumDiscreteSizes
                        With .DiscreteSizeList(DIndex)
                            ' Each size line starts with the same renumbered range number as its
                            ' header line.
                            outline = "".PadLeft(3) & Str(ObjIndex - StartRange + 1)
                            outline = outline & ", " & .MSize
                            outline = outline & ", " & .MType
                            outline = outline & "," & CDecimalWrite(ToSTR(.TrueDiameter))
                            outline = outline & "," & CDecimalWrite(ToSTR(.TrueDuctWidth))
                            outline = outline & "," & CDecimalWrite(ToSTR(.TrueDuctHeight))
                            ' The range's Geometry is repeated on every size line of that range.
                            outline = outline & "," & ToSTR(PipeSizeRange(ObjIndex).Geometry)
                            PrintLine(FileNum, outline)
                        End With
                    Next
                End With
            Next ObjIndex
        End If

        If StartConstraint > 0 And EndConstraint > 0 Then
            PrintLine(FileNum, " ")
            PrintLine(FileNum, "[PIPE CONSTRAINT SETS]")

            With PipeConstraints
                PrintLine(FileNum, "Number Constraint Sets =" & ToSTR(EndConstraint - StartConstraint + 1))
                For ltyp = StartConstraint To EndConstraint
                    ' Passes the real set index and its renumbered position; for example, sets 3
                    ' and 4 are written as 1 and 2.
                    .WriteConstraintSet(ltyp, FileNum, ltyp - StartConstraint + 1)
                Next ltyp
            End With
        End If
    End Sub

End Module
