' Runs the sizing diagnostics on the global pipe and junction arrays before an optimization, and
' asks about model size. CheckModelSetup runs its checks in a fixed order, each marking items in a
' reused code array. Each failing check writes a message block to one shared InfoForm and adds its
' OptOptionFlags value to the result. The material, size and type check can instead show its own
' form and either correct the pipes or end the function early. CheckModelSetupNonCritical counts
' sized pipes with SpecialCondition 1, and CheckModelSize asks the user to confirm when the design
' variables exceed a fixed limit.
Imports System.Collections.Generic
Imports AFT
Imports MatLibArrow8V

Partial Module Optimization

#Region "Optimization Form Items Dimensions"

    '==============================================================================================
    'Range Objects used in optimization
    '==============================================================================================
    '==============================================================================================
    'Cost settings and objective cost types 
    '==============================================================================================
    'Dimension costSettings 
    '==============================================================================================
    'Cost constraints data
    '==============================================================================================

    '================================================================
    ' Function to Perform Model Setup Diagnostics
    '================================================================
    Friend Function CheckModelSetup(ByRef PipeIndexFromRow() As Integer, _
                                    ByRef JctIndexFromRow() As Integer, _
                                    ByRef ShowInfoForm As Boolean) As Integer

        ' Running total returned to the caller: each failing check adds its flag value, so 0 means
        ' every check passed.
        Dim Diagnostics As Integer
        ' One form is shared by every check after the material and size check, so all their
        ' messages appear together in the single dialog shown at the end.
        Dim ChildForm As New InfoForm
        Dim ErrorCount As Integer
        ' Loop counter for the three blank separator lines between message blocks, and for the row
        ' walk in the material and size check.
        Dim errs As Integer

        'If an error is encountered here do not display the error.
        'However in the future we want to check every pipe and junction index
        If GlobalMod.EXE_Mode Then
            ' With Resume Next in effect, a run-time error in any later statement moves on to the
            ' next statement, so the remaining checks still run.
            On Error Resume Next
        End If
        ' The cursor in effect on entry is kept here and restored just before the final return,
        ' after the wait cursor shown during the checks.
        Dim myCursor As Cursor
        myCursor = Cursor.Current
        Cursor.Current = Cursors.WaitCursor

        Diagnostics = 0

        Dim Count As Integer
        ' Per-item code array, indexed by pipe or junction index. Each check sizes it with ReDim,
        ' which also clears every entry to 0, and a positive entry marks an item to list.
        Dim RangeGroups() As Integer

#Region "Pipe Range Checks"

        '--------------------------------------------------------------------
        'Pipe Range Checks
        '--------------------------------------------------------------------
        If IsAutomatedSizingUsedAny() Then
            ' The three pipe candidate-set checks run only when automated sizing is used, the mode
            ' is Optimize and OptimizeLevel is at least 4.
            If OptimizationUse = OptimizationUseEnum.OptimizationUseOptimize Then
                If OptimizationData.OptimizeLevel >= 4 Then
                    ' Called before the link checks below, so they read the link and size group
                    ' data as this call leaves it.
                    ResetLinksFromCustomSizeGroups(False, -1, -1, -1, False)
                    'SOC Date 10/12/2012 DV 8168 dtd 11/01/2012 reset 8.0
                    'Make sure that all linked to single or dependent pipes that have the CSG set
                    'are in the same CSG.
                    ReDim RangeGroups(GlobalMod.MaxPipeIndex)
                    ErrorCount = 0
                    '------------------------------------------------------
                    'Check Linked pipes have different Custom size groups
                    'Set the code 1=Link that is linked to a nonlink pipe 
                    '                             2 =Link is not set for CSG; Linked pipe is set
                    '                             3 =Linked pipe is not set for CSG; Link is set
                    '                             4=Both link and link to pipe have CSG name set but they are different CSG's
                    '------------------------------------------------------
                    For Count = 1 To GlobalMod.MaxPipeIndex
                        ' Looks only at discrete or dependent pipes that are set to be optimized
                        ' and are linked (LinkData above 0), and compares each with the pipe
                        ' returned by GetUltimateLinkPipeIndex.
                        With GlobalMod.PipeObj(Count)
                            If .IsPipeDiscreteOrDependent And GlobalMod.PipeObj(Count).OptimizeFlag <> OptimizeForEnum.OptimizeForNothing Then
                                If .LinkData > 0 Then
                                    Dim ultimateLinkIndex As Integer
                                    ultimateLinkIndex = .GetUltimateLinkPipeIndex(False)
                                    ' A result of 0 or below means no valid pipe was returned for
                                    ' the link, which gives code 1.
                                    If ultimateLinkIndex <= 0 Then
                                        RangeGroups(Count) = 1
                                        ErrorCount += 1
                                    ElseIf GlobalMod.PipeObj(ultimateLinkIndex).LinkData <> -1 And .OptimizeFlag = OptimizeForEnum.OptimizeForCustomComp Then
                                        RangeGroups(Count) = 2
                                        ErrorCount += 1
                                    ElseIf GlobalMod.PipeObj(ultimateLinkIndex).OptimizeFlag <> OptimizeForEnum.OptimizeForCustomComp Then
                                        RangeGroups(Count) = 3
                                        ErrorCount += 1
                                    ' Differing group names are not counted as an error. The pipe
                                    ' takes the linked pipe's group name, and its material, size
                                    ' and type are copied too only when its current ones are not
                                    ' in the new set.
                                    ElseIf .PipeSizeRangeName <> GlobalMod.PipeObj(ultimateLinkIndex).PipeSizeRangeName Then
                                        'Custom size groups do not match
                                        .PipeSizeRangeName = GlobalMod.PipeObj(ultimateLinkIndex).PipeSizeRangeName
                                        'SOC Date 11/05/2012 DV 7511 dtd 11/05/2012(8.0) Begin
                                        'We are setting the custom size group info for a parent defined candty set MST
                                        'or explicit MST (culv for box culvs on KBase/reservoir/tailwater jcts)
                                        'but we do not need an MST to be in any of the parent defined size groups 
                                        If Not MSTInRangeSet(.Material, .Size, .MaterialType, .PipeSizeRangeName) Then
                                            .Material = GlobalMod.PipeObj(ultimateLinkIndex).Material
                                            .Size = GlobalMod.PipeObj(ultimateLinkIndex).Size
                                            .MaterialType = GlobalMod.PipeObj(ultimateLinkIndex).MaterialType
                                        End If
                                        'SOC Date 11/05/2012 DV 7511 dtd 11/05/2012(8.0) End
                                    End If
                                End If
                            End If
                        End With
                    Next
#Region "Range Group Error"
                    ' Lists the flagged pipes by walking display rows through PipeIndexFromRow, so
                    ' they appear in row order rather than index order. This needs
                    ' PipeIndexFromRow to be filled for rows 1 to MaxPipeIndex.
                    If ErrorCount > 0 Then
                        With ChildForm
                            ' Three blank lines separate this block from any block already in the
                            ' list. This pattern repeats before every later block.
                            If .LST_Info.Items.Count > 0 Then
                                For errs = 1 To 3
                                    .LST_Info.AFTListAdd("")
                                Next
                            End If
                            ' Set without checking, since this is the first block written to the
                            ' shared form. Later blocks set the topic only while it is still 0, so
                            ' the first failing check chooses the help topic.
                            .HelpTopic = 12008
                            .LST_Info.AFTListAdd("There is an issue with the Common Size Groups for the following pipes.")
                            .LST_Info.AFTListAdd("Please check the Common Size Group assignments in the Sizing Window.")
                            .LST_Info.AFTListAdd(" ")
                            For Count = 1 To GlobalMod.MaxPipeIndex
                                If RangeGroups(PipeIndexFromRow(Count)) > 0 Then
                                    .LST_Info.AFTListAdd(GlobalMod.PipeObj(PipeIndexFromRow(Count)).NumberAndName(True, 1, False))
                                End If
                            Next
                        End With
                        ' This check adds 1, not a named OptOptionFlags value like the other
                        ' checks.
                        Diagnostics += 1
                    End If
#End Region
                    ' Cleared so codes from the link check do not carry into the candidate-set
                    ' name check.
                    ReDim RangeGroups(GlobalMod.MaxPipeIndex)
                    '------------------------------------------------------
                    'Check Linked pipes have different custom size groups
                    'if not in group and they have a CSG name that is not in the workspace
                    'set the code
                    '------------------------------------------------------
                    ErrorCount = 0
                    For Count = 1 To GlobalMod.MaxPipeIndex
                        With GlobalMod.PipeObj(Count)
                            If .IsPipeDiscreteOrDependent And .OptimizeFlag <> OptimizeForEnum.OptimizeForNothing Then
                                Dim PipeRangeNum As Integer
                                ' A result of 0 is taken to mean the pipe's size group name
                                ' matches no candidate set, which gives code 1.
                                PipeRangeNum = GetPipeSizeRangeNumber(.PipeSizeRangeName)
                                If PipeRangeNum = 0 Then
                                    RangeGroups(Count) = 1
                                    ErrorCount += 1
                                End If
                            End If
                        End With
                    Next
#Region "Range Group Error"
                    If ErrorCount > 0 Then
                        With ChildForm
                            If .LST_Info.Items.Count > 0 Then
                                For errs = 1 To 3
                                    .LST_Info.AFTListAdd("")
                                Next
                            End If
                            'Add the help topic if not set
                            If .HelpTopic = 0 Then
                                .HelpTopic = 2515
                            End If
                            .LST_Info.AFTListAdd("These pipes do not have a candidate set assigned.")
                            .LST_Info.AFTListAdd("The candidate set may have been renamed.")
                            .LST_Info.AFTListAdd("Please assign each pipe to a new or existing candidate set.")
                            .LST_Info.AFTListAdd(" ")
                            For Count = 1 To GlobalMod.MaxPipeIndex
                                If RangeGroups(PipeIndexFromRow(Count)) > 0 Then
                                    .LST_Info.AFTListAdd(GlobalMod.PipeObj(PipeIndexFromRow(Count)).NumberAndName(True, 1, False))
                                End If
                            Next
                        End With
                        Diagnostics += CommonDatasets.OptOptionFlags.InvalidCustomSizeGroupName
                    End If
#End Region
                    ReDim RangeGroups(GlobalMod.MaxPipeIndex)
                    '------------------------------------------------------
                    'Check pipe material type and size
                    'if required in pipe range 
                    'set the code 
                    '------------------------------------------------------
                    ErrorCount = 0
                    ' Only pipes whose set was found (range number above 0) are checked here.
                    ' Pipes with no set were already reported by the previous check.
                    For Count = 1 To GlobalMod.MaxPipeIndex
                        With GlobalMod.PipeObj(Count)
                            If .IsPipeDiscreteOrDependent And .OptimizeFlag <> OptimizeForEnum.OptimizeForNothing Then
                                Dim PipeRangeNum As Integer
                                PipeRangeNum = GetPipeSizeRangeNumber(.PipeSizeRangeName)
                                If PipeRangeNum > 0 Then
                                    'If not in range check that pipe is NOT
                                    'required to be in pipe range.
                                    'If material does not match then pipe is not
                                    'in range unless material is different
                                    'and pipe is in custom component database
                                    With GlobalMod.PipeObj(Count)
                                        ' Code 1 means the pipe's material differs from the set's
                                        ' material. Code 2 means the material matches but no
                                        ' discrete size entry has both the pipe's size and type.
                                        If .Material <> PipeSizeRange(PipeRangeNum).Material Then
                                            RangeGroups(Count) = 1
                                            ErrorCount += 1
                                        Else
                                            'Check if size and type match
                                            Dim NoMatch As Boolean
                                            Dim LastChar As Integer
                                            NoMatch = False
                                            ' NoMatch becomes True when an entry matches both size
                                            ' and type, so False after the loop gives code 2. With
                                            ' NumDiscreteSizes 0 the loop does not run, so a pipe
                                            ' with the right material still gets code 2.
                                            For LastChar = 1 To PipeSizeRange(PipeRangeNum).NumDiscreteSizes
                                                If .Size = PipeSizeRange(PipeRangeNum).DiscreteSizeList(LastChar).MSize AndAlso .MaterialType = PipeSizeRange(PipeRangeNum).DiscreteSizeList(LastChar).MType Then
                                                    NoMatch = True
                                                    Exit For
                                                End If
                                            Next
                                            If NoMatch = False Then
                                                RangeGroups(Count) = 2
                                                ErrorCount += 1
                                            End If
                                        End If
                                    End With
                                End If
                            End If
                        End With
                    Next
#Region "Verify Pipe Set"

                    If ErrorCount > 0 Then
                        ' A separate form is used for this check and shown here, apart from the
                        ' shared ChildForm shown at the end.
                        Dim InfoChildForm As New InfoForm
                        With InfoChildForm
                            .HelpTopic = 2515
                            ' Keys are the pipe indices of the rows and values are codes 1 or 2,
                            ' so the list runs in pipe index order. Each row is a different pipe,
                            ' so Add never meets a duplicate key.
                            Dim RangesAndPipeFlow As Collections.Generic.SortedList(Of Integer, Integer)
                            RangesAndPipeFlow = New Collections.Generic.SortedList(Of Integer, Integer)
                            Dim SameCode As Integer = 0
                            Dim MultipleCodes As Boolean = False

                            ' Walks display rows and records each flagged pipe's index and code.
                            ' SameCode keeps the first code seen, and MultipleCodes turns on once
                            ' a different code appears.
                            For errs = 1 To GlobalMod.MaxPipeIndex
                                If RangeGroups(PipeIndexFromRow(errs)) > 0 Then
                                    If SameCode = 0 Then
                                        SameCode = RangeGroups(PipeIndexFromRow(errs))
                                    ElseIf SameCode <> RangeGroups(PipeIndexFromRow(errs)) Then
                                        MultipleCodes = True
                                    End If
                                    RangesAndPipeFlow.Add(PipeIndexFromRow(errs), RangeGroups(PipeIndexFromRow(errs)))
                                End If
                            Next
                            ' Chooses the first header. With mixed codes, or only code 1, the
                            ' material header comes first. With only code 2, the size and type
                            ' header is the only one.
                            If (MultipleCodes) Or SameCode = 1 Then
                                .LST_Info.AFTListAdd("These pipes have a different material than" + _
                                                    " their assigned candidate set:")
                            ElseIf SameCode = 2 Then
                                .LST_Info.AFTListAdd("These pipes have a size and type that is not" + _
                                                    " within their candidate set's" + _
                                                    " range:")
                            End If
                            Dim PrintedHeader As Boolean = False
                            ' In mixed mode the size and type header is inserted once, before the
                            ' first code-2 pipe in index order. For example, pipe 3 with code 1
                            ' and pipe 7 with code 2 print as: material header, pipe 3, blank,
                            ' size header, pipe 7.
                            For Each RangeKVP As KeyValuePair(Of Integer, Integer) In RangesAndPipeFlow
                                If MultipleCodes AndAlso RangeKVP.Value = 2 AndAlso Not PrintedHeader Then
                                    PrintedHeader = True
                                    .LST_Info.AFTListAdd("")
                                    .LST_Info.AFTListAdd(("These pipes have a size and type that is not" + _
                                                    " within their candidate set's" + _
                                                    " range:"))
                                End If
                                .LST_Info.AFTListAdd(GlobalMod.PipeObj(RangeKVP.Key).NumberAndName(True, 1, False))
                            Next
                            ' When ShowInfoForm is False, the pipes found by the material, size
                            ' and type check are not offered for correction but are counted in the
                            ' returned value.
                            If ShowInfoForm Then
                                .LST_Info.AFTListAdd("")
                                .LST_Info.AFTListAdd("Would you like " & AFTAppName & " to automatically change the invalid material, size, and types to the closest")
                                .LST_Info.AFTListAdd(" equivalent candidate set material, size, and type?")
                                ' The wait cursor is cleared before the modal dialog so the user
                                ' gets a normal pointer.
                                Cursor.Current = Cursors.Default
                                .Text = "Model Diagnostics"
                                .LBL_Header.Text = "The following problems were found with this model:"
                                .ShowData(0, 0, True)
                                .ShowYesNoCancel()
                                .ShowDialog()

                                ' Only Yes applies the correction, passing the sorted pipe-to-code
                                ' list, and the remaining checks then run without adding a flag
                                ' for these pipes. Any other answer returns at once with only
                                ' InvalidPipeRanges, so no later check runs and nothing collected
                                ' in ChildForm is shown.
                                If .ResponseYesorNo = System.Windows.Forms.DialogResult.Yes Then
                                    SetPipeMSTsToClosestEquivalentCandSetMST(RangesAndPipeFlow)
                                Else
                                    Return CommonDatasets.OptOptionFlags.InvalidPipeRanges
                                End If

                            Else
                                Diagnostics += CommonDatasets.OptOptionFlags.InvalidPipeRanges
                            End If
                        End With
                    End If
#End Region
                End If

            End If
        End If

#End Region

#Region "Non-CCD Junctions"

        'SOC Date 10/16/13 DV 10656
        'Junction Range Checks
        ReDim RangeGroups(GlobalMod.MaxJctIndex)
        '------------------------------------------------------
        'Check Junctions set for Cost Calc are in CCD
        '------------------------------------------------------
        ErrorCount = 0
        ' Runs whether or not automated sizing is used. A junction whose optimization level is at
        ' least OptimizeForCostDiscreteOrDependent is flagged when its CustomName gives index 0
        ' from the custom component lookup and it is not a KBase junction.
        For Count = 1 To GlobalMod.MaxJctIndex
            With GlobalMod.JctObj(Count)
                If .JctOptimizationLevel >= OptimizeForJctEnum.OptimizeForCostDiscreteOrDependent Then
                    If CUSTOM.GetCustomCompIndex(.CustomName) = 0 And GlobalMod.JctObj(Count).IsKBaseJct = False Then
                        RangeGroups(Count) = 1
                        ErrorCount += 1
                    End If
                End If
            End With
        Next
#Region "Junction Range Group Error"
        ' Flagged junctions are listed in row order through JctIndexFromRow, which must cover rows
        ' 1 to MaxJctIndex.
        If ErrorCount > 0 Then
            With ChildForm
                If .LST_Info.Items.Count > 0 Then
                    For errs = 1 To 3
                        .LST_Info.AFTListAdd("")
                    Next
                End If
                'Add the help topic if not set
                If .HelpTopic = 0 Then
                    .HelpTopic = 3007
                End If
                .LST_Info.AFTListAdd("These junctions are set to have their cost calculated")
                .LST_Info.AFTListAdd("but are not part of the Custom Component Database.")
                .LST_Info.AFTListAdd("Only items in the Custom Component Database can have")
                .LST_Info.AFTListAdd("costs calculated. Please choose an item from the")
                .LST_Info.AFTListAdd("Custom Component Database or choose Do Not Calculate")
                .LST_Info.AFTListAdd("Costs for each of these junctions.")
                .LST_Info.AFTListAdd(" ")
                For Count = 1 To GlobalMod.MaxJctIndex
                    If RangeGroups(JctIndexFromRow(Count)) > 0 Then
                        .LST_Info.AFTListAdd(GlobalMod.JctObj(JctIndexFromRow(Count)).NumberAndName(True, 1, False))
                    End If
                Next
            End With
            Diagnostics += CommonDatasets.OptOptionFlags.InvalidJunctionRanges
        End If


#End Region

#End Region

#Region "Check Cost Data for Energy"

        Dim EnergyCostSet As Boolean
        EnergyCostSet = False
        ' The energy check applies only when one of the objective cost types is Operation.
        ' EnergyCostSet records that, and the loop stops at the first match.
        If IsAutomatedSizingUsedAny() Then
            'Check that there is energy cost data.
            'If optimization for cost type includes Operation
            'then we must have energy costs
            For Count = 1 To OptimizationData.NumObjectiveCostTypes
                If OptimizationData.ObjectiveCostType(Count) = optobjCostTypeEnum.optobjCostTypeOperation Then
                    EnergyCostSet = True
                    Exit For
                End If
            Next
            'If constraint includes operation of pumps then 
            'make sure there is cost information available for energy
            If EnergyCostSet Then
                Dim NotFound As Boolean
                ' With the energy-type source, energy data exists when any database has field 15
                ' connected. Otherwise the fixed cost must be 0 or above and both of its unit
                ' names must exist.
                If CostSettings.EnergyCostSource = CommonDataStruct.EnergyCostSourceEnum.EnergyType Then
                    NotFound = True
                    For Count = 1 To COMPDATA.NumDatabases
                        If COMPDATA.DatabaseObj(Count).IsDBFieldConnected(15) Then
                            NotFound = False
                            Exit For
                        End If
                    Next
                Else
                    NotFound = False
                    If CostSettings.EnergyCostValue < 0 Then
                        NotFound = True
                    ElseIf UnitsExist(CostSettings.EnergyCostUnits) = False Or UnitsExist(CostSettings.EnergyCostPerUnits) = False Then
                        NotFound = True
                    End If

                End If

                ' Missing energy data is reported only when at least one pump junction has a cost
                ' optimization level. NotFound is cleared and set again by that scan, so without
                ' such a pump nothing is reported.
                If NotFound Then
                    NotFound = False
                    For Count = 1 To GlobalMod.MaxJctIndex
                        With GlobalMod.JctObj(Count)
                            If .JctType = epumInternalType.NODEPUMP And .JctOptimizationLevel >= OptimizeForJctEnum.OptimizeForCostDiscreteOrDependent Then
                                NotFound = True
                                Exit For
                            End If
                        End With
                    Next
                End If

                'If no energy cost data then display error
                If NotFound Then
                    With ChildForm
                        If .LST_Info.Items.Count > 0 Then
                            For errs = 1 To 3
                                .LST_Info.AFTListAdd("")
                            Next
                        End If
                        'Add the help topic if not set
                        If .HelpTopic = 0 Then
                            .HelpTopic = 3008
                        End If
                        .LST_Info.AFTListAdd("There is no cost data for energy available. The optimization")
                        .LST_Info.AFTListAdd("costs include operation, however there is no data to calculate")
                        .LST_Info.AFTListAdd("the cost of power of the pumps. Please add energy costs to a")
                        .LST_Info.AFTListAdd("cost database and then select the Energy Cost item for that")
                        .LST_Info.AFTListAdd("database in the Database Manager.")
                        .LST_Info.AFTListAdd(" ")
                    End With
                    'SOC Date 10/26/2012 Dtd 11/01/2012 CC-28
                    Diagnostics += CommonDatasets.OptOptionFlags.NoEnergyCostsForPumpOperationCosts
                End If
            End If
        End If

#End Region

#Region "Dependent Design Check"

        'Check that if pipes are in a dependent case
        'then lengths and sizes and types match.
        'check that if junctions are in a dependent case
        'then only one junction is set for fixed design at
        'TOC higher than the ref epst
        If IsAutomatedSizingUsedAny() Then
            ' The dependent-design checks run only when a dependent design case is selected. Here
            ' the linked pipes are those not being optimized whose LinkData, read as a tag,
            ' resolves to a pipe.
            If OptimizationData.DependentDesignCase <> DependentCaseEnum.DependentCaseNone Then
                ReDim RangeGroups(GlobalMod.MaxPipeIndex)
                ErrorCount = 0
                For Count = 1 To GlobalMod.MaxPipeIndex
                    With GlobalMod.PipeObj(Count)
                        If .OptimizeFlag = OptimizeForEnum.OptimizeForNothing And .LinkData > 0 Then
                            Dim LinkedIndex As Integer
                            LinkedIndex = PipeIndexFromTag(.LinkData)
                            If LinkedIndex > 0 Then
                                ' Only LengthTotal is compared, and a pipe whose length differs
                                ' from its linked pipe gets code 1.
                                If .LengthTotal <> GlobalMod.PipeObj(LinkedIndex).LengthTotal Then
                                    ErrorCount += 1
                                    RangeGroups(Count) = 1
                                End If
                            End If
                        End If
                    End With
                Next

                If ErrorCount > 0 Then
                    With ChildForm
                        If .LST_Info.Items.Count > 0 Then
                            For errs = 1 To 3
                                .LST_Info.AFTListAdd("")
                            Next
                        End If
                        .LST_Info.AFTListAdd("These pipes are linked as a dependent design case, however,")
                        .LST_Info.AFTListAdd("the pipe to which they are linked does not have the same data.")
                        .LST_Info.AFTListAdd("Please examine the data and ensure the pipes are")
                        .LST_Info.AFTListAdd("the same.")
                        .LST_Info.AFTListAdd(" ")
                        For Count = 1 To GlobalMod.MaxPipeIndex
                            If RangeGroups(PipeIndexFromRow(Count)) > 0 Then
                                .LST_Info.AFTListAdd(GlobalMod.PipeObj(PipeIndexFromRow(Count)).NumberAndName(True, 1, False))
                            End If
                        Next
                    End With
                    Diagnostics += CommonDatasets.OptOptionFlags.DependentPipeLinkingIssue
                End If

                ErrorCount = 0
                ' This array is indexed by junction but filled from a pipe loop. Each linked
                ' pipe's downstream junction is compared with the linked pipe's downstream
                ' junction, and the code is stored at the first one's index.
                ReDim RangeGroups(GlobalMod.MaxJctIndex)
                'SOC DATE 10/31/2012 DV 8160 DTD 11/01/2012 8.0 Begin
                Dim Index As Integer
                Dim JctLinkIndex As Integer
                'SOC DATE 10/31/2012 DV 8160 DTD 11/01/2012 8.0 End
                For Count = 1 To GlobalMod.MaxPipeIndex
                    With GlobalMod.PipeObj(Count)
                        If .OptimizeFlag = OptimizeForEnum.OptimizeForNothing And .LinkData > 0 Then
                            'SOC DATE 10/31/2012 DV 8160 DTD 11/01/2012 8.0 Begin
                            Dim LinkedPipeIdx As Integer
                            LinkedPipeIdx = PipeIndexFromTag(.LinkData)
                            If LinkedPipeIdx > 0 Then
                                Index = JctIndexFromTag(.DownstreamJctLabel)
                                JctLinkIndex = JctIndexFromTag(GlobalMod.PipeObj(LinkedPipeIdx).DownstreamJctLabel)
                                'SOC DATE 10/31/2012 DV 8160 DTD 11/01/2012 End
                                If GlobalMod.JctObj(Index).JctType <> GlobalMod.JctObj(JctLinkIndex).JctType Then
                                    ErrorCount += 1
                                    RangeGroups(Index) = 1
                                ElseIf GlobalMod.JctObj(Index).JctType = CommonDataStruct.epumInternalType.NODEPUMP Then
                                    If GlobalMod.JctObj(Index).JctOptimizationLevel > OptimizeForJctEnum.OptimizeForRemoveDiameter Then
                                        'SOC Date 10/16/13 DV 10600
                                        Dim UsageFrac As Single
                                        ' Each pump's usage fraction is its Operation cost
                                        ' multiplier times Convert_To_Decimal of its
                                        ' CostMultUnits. For example, 0.6 + 0.5 = 1.1 exceeds 1
                                        ' and gives code 2, while 0.5 + 0.5 = 1.0 passes.
                                        UsageFrac = GlobalMod.JctObj(Index).GetCostMult(optobjCostTypeEnum.optobjCostTypeOperation) * Convert_To_Decimal(GlobalMod.JctObj(Index).CostMultUnits)
                                        UsageFrac += GlobalMod.JctObj(JctLinkIndex).GetCostMult(optobjCostTypeEnum.optobjCostTypeOperation) * Convert_To_Decimal(GlobalMod.JctObj(JctLinkIndex).CostMultUnits)
                                        If UsageFrac > 1 Then
                                            'SOC Date 10/16/13 DV 10600
                                            ErrorCount += 1
                                            RangeGroups(Index) = 2
                                        End If
                                    End If
                                Else
                                    If GlobalMod.JctObj(Index).JctOptimizationLevel > OptimizeForJctEnum.OptimizeForRemoveDiameter Then
                                        ErrorCount += 1
                                        RangeGroups(Index) = 3
                                    End If
                                End If
                            End If
                        End If
                    End With
                Next
                ' One message block covers all three junction codes, and the codes themselves are
                ' not shown to the user.
                If ErrorCount > 0 Then
                    With ChildForm
                        If .LST_Info.Items.Count > 0 Then
                            For errs = 1 To 3
                                .LST_Info.AFTListAdd("")
                            Next
                        End If
                        'SOC Date 10/16/13 DV 10600
                        'This message is displayed for *usage frac >1 both on pumps* and 
                        '* usage frac info found in both the primary and dep design cases(already before 10600)*
                        .LST_Info.AFTListAdd("These junctions are in a dependent design case, however,")
                        .LST_Info.AFTListAdd("one of the following problems exists: 1) The junction types")
                        .LST_Info.AFTListAdd("are not the same, 2) The usage fraction for pumps is greater")
                        .LST_Info.AFTListAdd("than one, or 3) Cost information is requested for the")
                        .LST_Info.AFTListAdd("junctions in both the Dependent Design Case and the Primary")
                        .LST_Info.AFTListAdd("Design Case.")
                        .LST_Info.AFTListAdd(" ")
                        .LST_Info.AFTListAdd("Please examine the data and correct the problems.")
                        .LST_Info.AFTListAdd(" ")
                        For Count = 1 To GlobalMod.MaxJctIndex
                            If RangeGroups(JctIndexFromRow(Count)) > 0 Then
                                .LST_Info.AFTListAdd(GlobalMod.JctObj(JctIndexFromRow(Count)).NumberAndName(True, 1, False))
                            End If
                        Next
                    End With
                    Diagnostics += CommonDatasets.OptOptionFlags.DependentJunctionLinkingIssue
                End If

            End If

        End If


#End Region
        'SOC Date 10/07/2014 DV 12185
        '================================================================================================
        'When there are junction set for custom component and the optimize levels are both cost the code is
        'providing multiple messeges for the same junction on the info form and has not set the title correctly.
        '================================================================================================
        'SOC Date 09/28/14
        ReDim RangeGroups(GlobalMod.MaxJctIndex)
        ' Applies to pumps and control valves with a cost level above OptimizeForRemoveDiameter.
        ' EnergyCostSet is reused here to mean a bad cost group was found.
        ErrorCount = 0
        'SOC Date 06/20/13 DV 5400  
        For junctIndex As Integer = 1 To GlobalMod.MaxJctIndex
            With GlobalMod.JctObj(junctIndex)
                If (.JctType = CommonDataStruct.epumInternalType.NODEPUMP Or .JctType = CommonDataStruct.epumInternalType.CONTROLVALVE) And .JctOptimizationLevel > OptimizeForJctEnum.OptimizeForRemoveDiameter Then
                    EnergyCostSet = False
                    Dim groupName As String
                    Dim costType As optobjCostTypeEnum
                    '===================================================================================
                    For costType = optobjCostTypeEnum.optobjCostTypeMaterial To optobjCostTypeEnum.optobjCostTypeMaintenance
                        ' Cost types with an empty group name are skipped. The first group that
                        ' has no index, or that does not contain this junction's number, flags the
                        ' junction and ends its loop, so each junction is counted at most once.
                        groupName = .GetMaxCostGroup(costType)
                        If Not EmptyString(groupName) Then
                            Dim GroupIdx As Integer
                            Select Case .JctType
                                Case CommonDataStruct.epumInternalType.NODEPUMP
                                    GroupIdx = .JPump.GetMaxCostGroupIndex(costType)
                                Case CommonDataStruct.epumInternalType.CONTROLVALVE
                                    GroupIdx = .JControlValve.GetMaxCostGroupIndex(costType)

                                Case Else
                                    GroupIdx = 0
                            End Select

                            ' GroupIdx 0 also results from the Case Else branch, but only pump and
                            ' control valve junctions reach this point.
                            If GroupIdx = 0 Then
                                EnergyCostSet = True ' group does not exist
                                Exit For
                            ElseIf WkspGroups.GetObjIndexInGroup(GroupIdx, objtypesEnum.objtypeJct, .Number, True, True) = 0 Then
                                EnergyCostSet = True  ' junction is not member of group
                                Exit For
                            End If
                        End If
                    Next

                    If EnergyCostSet Then
                        RangeGroups(junctIndex) = 1
                        ErrorCount += 1
                    End If
                End If
            End With
        Next

        If ErrorCount > 0 Then
            With ChildForm
                If .LST_Info.Items.Count > 0 Then
                    For errs = 1 To 3
                        .LST_Info.AFTListAdd("")
                    Next
                End If
                'Add the help topic if not set
                If .HelpTopic = 0 Then
                    .HelpTopic = 3009
                End If
                .LST_Info.AFTListAdd("These junctions are set to have their cost calculated")
                .LST_Info.AFTListAdd("based on a group. However, the group specified does not")
                .LST_Info.AFTListAdd("exist or is not valid or the junction is not a member")
                .LST_Info.AFTListAdd("of the group. Please choose a valid group")
                .LST_Info.AFTListAdd("on the Size/Cost Assignments panel in the Sizing Window")
                .LST_Info.AFTListAdd("for each of these junctions.")
                .LST_Info.AFTListAdd(" ")
                For Count = 1 To GlobalMod.MaxJctIndex
                    If RangeGroups(JctIndexFromRow(Count)) > 0 Then
                        .LST_Info.AFTListAdd(GlobalMod.JctObj(JctIndexFromRow(Count)).NumberAndName(True, 1, False))
                    End If
                Next
            End With
            Diagnostics += CommonDatasets.OptOptionFlags.InvalidGroupFoundForJct
        End If

        'SOC Date 06/20/13 DV 5402 
        Dim GroupsNotConsistent() As Integer
        ErrorCount = 0
        ' Skipped when the workspace has no groups, so ErrorCount stays 0 and no block is written.
        If WkspGroups.NumGroups > 0 Then
            ReDim GroupsNotConsistent(WkspGroups.NumGroups)
            For GrpIdx As Integer = 1 To WkspGroups.NumGroups
                ' -1 marks a group that has not been found inconsistent. Once a group is set to 1
                ' it is not checked again, so ErrorCount grows at most once per group.
                GroupsNotConsistent(GrpIdx) = -1
            Next
            Dim CostType As optobjCostTypeEnum
            For junctIndex As Integer = 1 To GlobalMod.MaxJctIndex
                With GlobalMod.JctObj(junctIndex)
                    If (.JctType = CommonDataStruct.epumInternalType.NODEPUMP Or .JctType = CommonDataStruct.epumInternalType.CONTROLVALVE) And .JctOptimizationLevel > OptimizeForJctEnum.OptimizeForRemoveDiameter Then
                        '===================================================================================
                        costType = optobjCostTypeEnum.optobjCostTypeMaterial
                        ' Walks cost types from Material. For a pump, reaching Maintenance jumps
                        ' to Operation instead. Passing Maintenance sets costType to 0, which ends
                        ' the loop.
                        Do
                            Dim groupName As String
                            groupName = .GetMaxCostGroup(costType)
                            Dim GroupIndex As Integer
                            GroupIndex = 0
                            Select Case .JctType
                                Case CommonDataStruct.epumInternalType.NODEPUMP
                                    GroupIndex = .JPump.GetMaxCostGroupIndex(costType)
                                Case CommonDataStruct.epumInternalType.CONTROLVALVE
                                    GroupIndex = .JControlValve.GetMaxCostGroupIndex(costType)

                                Case Else
                                    GroupIndex = 0
                            End Select
                            If GroupIndex > 0 Then
                                If GroupsNotConsistent(GroupIndex) = -1 Then
                                    With WkspGroups.Group(GroupIndex)

                                        ' Compares this junction's group name for the current cost
                                        ' type with that of every member of the same junction
                                        ' type. The first mismatch marks the whole group and stops
                                        ' the scan.
                                        For grpLoc As Integer = 1 To .NumJcts
                                            Dim TypIndex As Integer
                                            TypIndex = JctIndexFromTag(.JctTag(grpLoc))
                                            If TypIndex > 0 Then
                                                If GlobalMod.JctObj(TypIndex).JctType = GlobalMod.JctObj(junctIndex).JctType Then
                                                    If GlobalMod.JctObj(TypIndex).GetMaxCostGroup(costType) <> groupName Then
                                                        GroupsNotConsistent(GroupIndex) = 1
                                                        ErrorCount += 1
                                                        Exit For
                                                    End If
                                                End If
                                            End If
                                        Next
                                    End With
                                End If
                            End If
                            costType += 1
                            If GlobalMod.JctObj(junctIndex).JctType = CommonDataStruct.epumInternalType.NODEPUMP And costType = optobjCostTypeEnum.optobjCostTypeMaintenance Then
                                costType = optobjCostTypeEnum.optobjCostTypeOperation
                            ElseIf costType > optobjCostTypeEnum.optobjCostTypeMaintenance Then
                                costType = 0
                            End If
                        Loop While costType > 0
                    End If
                End With

            Next
        End If

        'SOC Date 06/20/13 DV 5402
        If ErrorCount > 0 Then
            With ChildForm
                If .LST_Info.Items.Count > 0 Then
                    For errs = 1 To 3
                        .LST_Info.AFTListAdd("")
                    Next
                End If
                'Add the help topic if not set
                If .HelpTopic = 0 Then
                    .HelpTopic = 3009
                End If
                .LST_Info.AFTListAdd("The junctions in these groups do not all specify the")
                .LST_Info.AFTListAdd("same cost group dependency. Please choose the same")
                .LST_Info.AFTListAdd("group on the Size/Cost Assignments panel on the Sizing")
                .LST_Info.AFTListAdd("Window for each of the junctions in the group.")
                .LST_Info.AFTListAdd(" ")
                ' This block lists group names, not junctions, and includes only groups marked 1.
                For GrpIdx As Integer = 1 To WkspGroups.NumGroups
                    If GroupsNotConsistent(GrpIdx) > 0 Then
                        .LST_Info.AFTListAdd(WkspGroups.Group(GrpIdx).GroupName)
                    End If
                Next
            End With
            Diagnostics += CommonDatasets.OptOptionFlags.JctsInGroupForCostNotConsistent
        End If


        ' The shared form is shown only when some check failed and the caller asked for it.
        ' Otherwise the messages are discarded and only the summed flags are returned.
        If Diagnostics > 0 And ShowInfoForm Then
            Cursor.Current = Cursors.Default
            With ChildForm
                .Text = "Model Diagnostics"
                .LBL_Header.Text = "The following problems were found with this model:"
                .ShowData(0, 0, True)
            End With
            ChildForm.ShowDialog()
        ElseIf ShowInfoForm Then
        End If
        ' Restores the cursor saved on entry. The early return after the correction prompt does
        ' not reach this line.
        Cursor.Current = myCursor

        Return Diagnostics

    End Function

#End Region

    ''' <summary>
    ''' Looks for inconsistencies that do not stop the sizing: pipes set to be sized that are closed, so
    ''' their size has no effect on the flow. Returns the number of such pipes; ShowInfoForm lists them.
    ''' </summary>
    Friend Function CheckModelSetupNonCritical(ByRef PipeIndexFromRow() As Integer, _
                                               ByRef JctIndexFromRow() As Integer, _
                                               ByRef ShowInfoForm As Boolean) As Integer
        Dim Count As Integer
        Dim ErrorCount As Integer
        Dim ChildForm As InfoForm

        ' Walks display rows through PipeIndexFromRow, so the listed pipes follow row order. The
        ' count grows whether or not the form is shown.
        ErrorCount = 0
        For Count = 1 To GlobalMod.MaxPipeIndex
            With GlobalMod.PipeObj(PipeIndexFromRow(Count))
                If .OptimizeFlag <> OptimizeForEnum.OptimizeForNothing And .SpecialCondition = 1 Then
                    ErrorCount += 1
                    If ShowInfoForm Then
                        ' The form is created on the first matching pipe only, so the three header
                        ' lines are written once. If no pipe matches, no form is created.
                        If ChildForm Is Nothing Then
                            ChildForm = New InfoForm
                            ChildForm.LST_Info.AFTListAdd("These pipes are set to be sized but are closed.")
                            ChildForm.LST_Info.AFTListAdd("Their size does not change the flow.")
                            ChildForm.LST_Info.AFTListAdd(" ")
                        End If
                        ChildForm.LST_Info.AFTListAdd(.NumberAndName(True, 1, False))
                    End If
                End If
            End With
        Next

        ' Shows the form only when pipes were found and display was requested. The return value is
        ' the same either way.
        If ErrorCount > 0 And ShowInfoForm Then
            With ChildForm
                .Text = "Model Diagnostics"
                .LBL_Header.Text = "The following items were found with this model:"
                .ShowData(0, 0, True)
            End With
            ChildForm.ShowDialog()
        End If

        Return ErrorCount
    End Function

    ''' <summary>
    ''' Asks whether to go on when the sizing has more design variables than recommended. Returns
    ''' OPTIMIZATION_SETUP_SIZE when the user declines, else NO_ERRORS. Batch runs go on.
    ''' </summary>
    Friend Function CheckModelSize() As SolverErrorEnum
        ' Recommended largest number of design variables; the code holds no figure, so this stands in for it.
        Const RecommendedMaxDesignVariables As Integer = 100
        Dim msg As String

        ' Starts as NO_ERRORS, so batch runs exit before any prompt and report no error.
        CheckModelSize = SolverErrorEnum.NO_ERRORS
        If BatchMode Then Exit Function
        ' For example, 150 design variables exceeds 100 and the user is asked to confirm. Any
        ' answer other than Yes returns OPTIMIZATION_SETUP_SIZE.
        If GetNumDesignVariables() > RecommendedMaxDesignVariables Then
            msg = "The model has " & GetNumDesignVariables() & " sizing variables, more than the recommended " & RecommendedMaxDesignVariables & ". Sizing may take a long time. Continue?"
            If ShowMessage(msg, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then
                CheckModelSize = SolverErrorEnum.OPTIMIZATION_SETUP_SIZE
            End If
        End If
    End Function

End Module
