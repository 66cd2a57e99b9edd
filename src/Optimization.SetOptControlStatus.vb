' Validates the current sizing or cost-calculation setup and publishes the result to the user
' interface. SetOptControlStatus runs its checks in turn and sorts the results into seven numbered
' slots, each holding a pass/fail flag and a list of messages. It then enables or disables a
' FORMMDI entry and, in automated-sizing mode, hands both arrays to the sizing panel.
' GetSizingCostString supplies the objective label used in those messages, and GetNumCostDBs
' counts the databases that back the "%ALL%" cost database choice. The remaining routines trim the
' cost report down to the active cost category and set which cost and manufacturer output
' parameters are visible.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Module Optimization
    'Module for handling the setting up of constraints for the cost optimization capabilities.
    'Any operations or procedures or functions that are specific to cost optimization belong here in
    'this module.  If the procedure can be generalized into a function that can handle
    'newly created optimizations in the future, it probably belongs in another module.

    'Objects to hold constraint information.
    '-----
    'all elements from these types referenced externally come from here
    '-----
    'Constraint information re: design requirements (constraints) forms
    'and the options they contain.

    'Objects data types.
#Region "Private Declarations"

    'Publicly declared objects:

    'Other cost calculation variables are stored here.


#End Region

    ''' <summary>
    ''' Reads OptimizationData, CostSettings, the pipe and junction arrays, the pipe size ranges and
    ''' the four constraint collections, and changes none of them. Its only effects are the FORMMDI
    ''' entry and the checklist and sizing panel refresh at the end, so it can be called again after
    ''' any setting changes.
    ''' </summary>
    Friend Sub SetOptControlStatus()
        'Various checks to setup control status.

        Dim CmdBarIsEnabled As Boolean
        ' Seven result slots, indexed 0 to 6. The checks below only ever set slots 0 to 4 to
        ' False, so slots 5 and 6 keep their initial True.
        Dim ValidObjective(6) As Boolean 'Positions 0-6 are multiple error messages
        ' One message list per result slot, matched by index. A failing slot usually gets
        ' messages, but some failures (an unknown objective category, a zero cost data type) clear
        ' the flag without adding any text.
        Dim ErrMsg(6) As List(Of String)
        ' Set when maintenance or operation costs take part. It drives the system-life checks in
        ' the sizing branch.
        Dim RecurringCostTypeIncluded As Boolean
        ' Set only by the operation cost type. It drives the energy cost checks.
        Dim EnergyCostIncluded As Boolean
        ' Shared loop counter, reused by every loop in the routine.
        Dim Cnt As Integer

        'Initialize
        For Cnt = 0 To 6
            ' Every list must exist before any check calls Add on it, and the panel refresh
            ' receives all seven.
            ErrMsg(Cnt) = New List(Of String)
        Next Cnt
        ' In EXE_Mode a runtime error moves on to the next statement, so one failing check does
        ' not stop the rest or skip the UI update. Outside EXE_Mode, errors propagate to the
        ' caller.
        If EXE_Mode Then On Error Resume Next
        ' All slots start valid, and each check can only clear its own slot.
        For Cnt = 0 To 6
            ValidObjective(Cnt) = True
        Next Cnt

        'Check all only if Automated Sizing is being used.
        If IsAutomatedSizingUsedAny() Then
            'Check the general Project Specifications
            If OptimizationData.OptimizeLevel = 0 Then
                'Everything is disabled.
            Else
                ' An engineering objective skips the whole monetary block, so slot 0 stays True
                ' for it.
                If OptimizationData.ObjectiveCategory = optobjCategoryEnum.optobjCatEngineering Then
                    'Skip area that applies only to monetary objective.
                Else
                    ' Any category other than engineering or monetary fails slot 0 without a
                    ' message.
                    If OptimizationData.ObjectiveCategory <> optobjCategoryEnum.optobjCatMonetary Then
                        ValidObjective(0) = False
                    Else
                        ' Both flags are recomputed from scratch on each call.
                        EnergyCostIncluded = False
                        RecurringCostTypeIncluded = False
                        ' Levels 4 and 5 are the "Perform Sizing" levels and need at least one
                        ' objective cost type. Level 2 ("Calculate Cost, Do Not Size") needs at
                        ' least one info-only cost type. Both tests can fire at once only if the
                        ' level matches, so at most one of the two messages appears.
                        If OptimizationData.NumObjectiveCostTypes <= 0 And (OptimizationData.OptimizeLevel = 4 Or OptimizationData.OptimizeLevel = 5) Then
                            ValidObjective(0) = False
                            ErrMsg(0).Add("'Perform Sizing' is selected, but no costs have been included in the sizing objective.")
                        End If
                        If OptimizationData.InfoOnlyCostTypes.Count <= 0 And OptimizationData.OptimizeLevel = 2 Then
                            ValidObjective(0) = False
                            ErrMsg(0).Add("'Calculate Cost, Do Not Size' is selected, but no costs have been included in the cost report.")
                        End If
                        ' The objective cost-type list (1-based, up to NumObjectiveCostTypes) is
                        ' searched only at levels 4 and 5. The info-only list is searched at every
                        ' level. For example, at level 2 with Operation only in the objective
                        ' list, neither flag is set.
                        If OptimizationData.OptimizeLevel = 4 Or OptimizationData.OptimizeLevel = 5 Then
                            For Cnt = 1 To OptimizationData.NumObjectiveCostTypes
                                ' Operation counts as both a recurring cost and an energy cost.
                                If OptimizationData.ObjectiveCostType(Cnt) = optobjCostTypeEnum.optobjCostTypeOperation Then
                                    RecurringCostTypeIncluded = True
                                    EnergyCostIncluded = True
                                End If
                            Next Cnt
                            If OptimizationData.InfoOnlyCostTypes.Contains(optobjCostTypeEnum.optobjCostTypeOperation) Then
                                RecurringCostTypeIncluded = True
                                EnergyCostIncluded = True
                            End If
                        Else
                            If OptimizationData.InfoOnlyCostTypes.Contains(optobjCostTypeEnum.optobjCostTypeOperation) Then
                                RecurringCostTypeIncluded = True
                                EnergyCostIncluded = True
                            End If
                        End If
                        ' Maintenance follows the same search pattern but marks only a recurring
                        ' cost, not energy.
                        If OptimizationData.OptimizeLevel = 4 Or OptimizationData.OptimizeLevel = 5 Then
                            For Cnt = 1 To OptimizationData.NumObjectiveCostTypes
                                If OptimizationData.ObjectiveCostType(Cnt) = optobjCostTypeEnum.optobjCostTypeMaintenance Then
                                    RecurringCostTypeIncluded = True
                                End If
                            Next Cnt
                            If OptimizationData.InfoOnlyCostTypes.Contains(optobjCostTypeEnum.optobjCostTypeMaintenance) Then
                                RecurringCostTypeIncluded = True
                            End If
                        Else
                            If OptimizationData.InfoOnlyCostTypes.Contains(optobjCostTypeEnum.optobjCostTypeMaintenance) Then
                                RecurringCostTypeIncluded = True
                            End If
                        End If
                        If EnergyCostIncluded Then
                            ' The energy unit and value checks apply only when EnergyCostSource is
                            ' 1. Any other source skips them even when operation costs are
                            ' included.
                            If CostSettings.EnergyCostSource = 1 Then
                                If Not UnitsExist(CostSettings.EnergyCostUnits) Then
                                    ValidObjective(0) = False
                                    ErrMsg(0).Add("No units given for Energy Cost.")
                                End If
                                If Not UnitsExist(CostSettings.EnergyCostPerUnits) Then
                                    ValidObjective(0) = False
                                    ErrMsg(0).Add("No units given for Energy Cost Per.")
                                End If
                                ' Written as Not > 0, so both zero and negative values fail. For
                                ' example, a value of 0 adds "Energy Cost value is invalid."
                                If Not CostSettings.EnergyCostValue > 0 Then
                                    ValidObjective(0) = False
                                    ErrMsg(0).Add("Energy Cost value is invalid.")
                                End If
                            End If
                        End If
                        ' Recurring costs need a lifetime to spread over, so both life units and a
                        ' positive life are required.
                        If RecurringCostTypeIncluded Then
                            If Not UnitsExist(CostSettings.SystemLifeUnits) Then
                                ErrMsg(0).Add("Recurring cost types are included, but system life units have not been specified.")
                                ValidObjective(0) = False
                            End If
                            ' A negative life is reported as "not specified" and zero gets its own
                            ' message. Any positive value passes both tests.
                            If CostSettings.SystemLife < 0 Then
                                ErrMsg(0).Add("Recurring cost types are included, but the system life period has not been specified.")
                                ValidObjective(0) = False
                            ElseIf CostSettings.SystemLife = 0 Then
                                ErrMsg(0).Add("System life cannot be 0.")
                                ValidObjective(0) = False
                            End If
                        End If
                        ' A positive MaxInitialCost is treated as the limit being selected and
                        ' then requires units. Zero or a negative value skips the units check.
                        If CostSettings.MaxInitialCost > 0 Then
                            If Not UnitsExist(CostSettings.MaxInitialCostUnits) Then
                                ValidObjective(0) = False
                                ErrMsg(0).Add("Initial Cost Limit is selected, but no units were given.")
                            End If
                        End If
                    End If
                End If
            End If

        Else
            ' Without automated sizing, slot 0 instead reflects the plain cost-calculation
            ' settings.
            If FORMMDI.costcalcMode = costcalcmodeEnum.costcalcDoNotCalc Then
                'Everything is disabled.
                ValidObjective(0) = True
            Else
                'Check the general Project Specifications
                If CostSettings.CostLevel = 0 Then
                    ' Cost level 0 means cost reporting is off, so slot 0 passes.
                    ValidObjective(0) = True
                Else
                    ' A zero cost data type or an empty cost type list fails slot 0 without adding
                    ' a message.
                    If CostSettings.CostDataType = 0 Then
                        ValidObjective(0) = False
                    End If
                    If CostSettings.NumCostTypes = 0 Then
                        ValidObjective(0) = False
                    End If
                    RecurringCostTypeIncluded = False
                    If CostSettings.CostDataType = optobjCategoryEnum.optobjCatMonetary Then
                        For Cnt = 1 To CostSettings.NumCostTypes
                            If CostSettings.CostType(Cnt) = optobjCostTypeEnum.optobjCostTypeMaintenance Then
                                RecurringCostTypeIncluded = True
                            End If
                            If CostSettings.CostType(Cnt) = optobjCostTypeEnum.optobjCostTypeOperation Then
                                RecurringCostTypeIncluded = True
                            End If
                        Next Cnt
                    End If
                End If
            End If
        End If


        'include only if @SIZE, Level=5
        If IsAutomatedSizingUsedAny() Then
            ' Slot 1 checks that the model actually contains something to size or report at the
            ' selected level.
            If OptimizationData.OptimizeLevel = 5 Or OptimizationData.OptimizeLevel = 4 Then
                If OptimizationData.ObjectiveCategory = optobjCategoryEnum.optobjCatEngineering Then
                    'First search for any pipe with optimize flag > 2
                    Dim PipeOptimizeFlagOK As Boolean
                    PipeOptimizeFlagOK = False
                    ' The loop stops at the first pipe whose flag is above 2, since one pipe is
                    ' enough.
                    For Cnt = 1 To MaxPipeIndex
                        If PipeObj(Cnt).OptimizeFlag > 2 Then
                            PipeOptimizeFlagOK = True
                            Exit For
                        End If
                    Next Cnt

                    ' The engineering branch considers pipes only. The other branch below also
                    ' accepts junctions.
                    If Not PipeOptimizeFlagOK Then
                        ValidObjective(1) = False
                        ErrMsg(1).Add("'Perform Sizing' Objective is selected, but no pipes are set to Automatically Size.")
                    End If
                Else
                    'Search for any pipe with optimize flag > 2
                    'If none is found, also search for any jct with optimize flag > 1 (for dependent jcts)
                    Dim ObjectOptimizeFlagOK As Boolean
                    ObjectOptimizeFlagOK = False
                    For Cnt = 1 To MaxPipeIndex
                        If PipeObj(Cnt).OptimizeFlag > 2 Then
                            ObjectOptimizeFlagOK = True
                            Exit For
                        End If
                    Next Cnt
                    ' Junctions are searched only when no pipe qualified, and they count when
                    ' their flag is above optlevelCostReportOnly.
                    If Not ObjectOptimizeFlagOK Then
                        For Cnt = 1 To MaxJctIndex
                            If JctObj(Cnt).SpecificJunctionType.OptimizeFlag > optlevelEnum.optlevelCostReportOnly Then
                                ObjectOptimizeFlagOK = True
                                Exit For
                            End If
                        Next Cnt
                    End If

                    If Not ObjectOptimizeFlagOK Then
                        ValidObjective(1) = False
                        ErrMsg(1).Add("'Perform Sizing' Objective is selected, but no objects are set to Automatically Size.")
                    End If
                End If
            ElseIf OptimizationData.OptimizeLevel = 2 Then
                ' Level 2 is the report-only level. Here a pipe counts when its flag is 2 or
                ' higher, while 1 is excluded. For example, flags 1, 1, 3 are found at the third
                ' pipe.
                If OptimizationData.ObjectiveCategory = optobjCategoryEnum.optobjCatEngineering Then
                    'First search for any pipe with optimize flag > 0 and <> 1
                    Dim PipeOptimizeFlagOK As Boolean
                    PipeOptimizeFlagOK = False
                    For Cnt = 1 To MaxPipeIndex
                        If PipeObj(Cnt).OptimizeFlag > 0 And PipeObj(Cnt).OptimizeFlag <> 1 Then
                            PipeOptimizeFlagOK = True
                            Exit For
                        End If
                    Next Cnt

                    If Not PipeOptimizeFlagOK Then
                        ValidObjective(1) = False
                        ' The label comes from GetSizingCostString. With an engineering objective
                        ' whose first cost type is pipe weight, this reads "'Pipe Weight Report
                        ' Only' Objective is selected…".
                        ErrMsg(1).Add("'" & GetSizingCostString() & " Report Only' Objective is selected, but no pipes are included in the " & GetSizingCostString() & " Report.")
                    End If
                Else
                    'Search for any pipe with optimize flag > 0
                    'If none is found, also search for any jct with optimize flag > 0
                    Dim ObjectOptimizeFlagOK As Boolean
                    ObjectOptimizeFlagOK = False
                    For Cnt = 1 To MaxPipeIndex
                        If PipeObj(Cnt).OptimizeFlag > 0 And PipeObj(Cnt).OptimizeFlag <> 1 Then
                            ObjectOptimizeFlagOK = True
                            Exit For
                        End If
                    Next Cnt
                    If Not ObjectOptimizeFlagOK Then
                        For Cnt = 1 To MaxJctIndex
                            ' A junction counts at any flag above optlevelNone except
                            ' optlevelDependentDesignCase.
                            If JctObj(Cnt).SpecificJunctionType.OptimizeFlag > optlevelEnum.optlevelNone And
                            Not JctObj(Cnt).SpecificJunctionType.OptimizeFlag = optlevelEnum.optlevelDependentDesignCase Then
                                ObjectOptimizeFlagOK = True
                                Exit For
                            End If
                        Next Cnt
                    End If

                    If Not ObjectOptimizeFlagOK Then
                        ValidObjective(1) = False
                        ErrMsg(1).Add("'" & GetSizingCostString() & " Report Only' Objective is selected, but no objects are included in the " & GetSizingCostString() & " Report.")
                    End If
                End If
            End If
        End If


        'Include only if @SIZE
        'Check to see that all pipes being sized have candidate sets that are not empty.
        'Check to see that all pipers being sized have cost databases that are not empty, unless objective is count.
        ValidObjective(2) = True
        ' Slots 2 and 4 are explicitly reset to True here, and slot 3 is not. Each pipe can add
        ' its own message, so one list can hold several entries.
        ValidObjective(4) = True
        ' Only pipes without a named size range are checked, since a size range supplies the
        ' candidates itself. A flag above 3 means sized by candidate selection, which fails slot
        ' 2. A flag of exactly 2 means cost-report inclusion, which requires a cost database and
        ' fails slot 4 otherwise.
        If OptimizationData.OptimizeLevel = 5 Or OptimizationData.OptimizeLevel = 4 Then
            For Cnt = 1 To MaxPipeIndex
                'Only check pipe if it doesn't have a pipe size range assigned
                If PipeObj(Cnt).PipeSizeRangeName = "" Or PipeObj(Cnt).PipeSizeRangeName = "None" Then
                    'Check if being included in candidate selection
                    If PipeObj(Cnt).OptimizeFlag > 3 Then
                        ErrMsg(2).Add(PipeObj(Cnt).NumberAndName(True, 1, False) & " is being sized, but has no candidate set assigned.")
                        ValidObjective(2) = False
                    End If
                    'Check if being included in the cost report
                    If PipeObj(Cnt).OptimizeFlag = 2 Then
                        'Check if cost database is not empty
                        If PipeObj(Cnt).NumCostDBsUsed = 0 Then
                            'Ignore dimensionless diameter cost for objective count
                            If OptimizationData.OptimizeLevel <> optlevelEnum.optlevelNone Then
                                ErrMsg(4).Add(PipeObj(Cnt).NumberAndName(True, 1, False) & " is being included in the cost report, but has no cost database assigned.")
                                'No valid objective means 'CalculateCostsSizes takes the wrong path
                                ValidObjective(4) = False
                            End If
                        End If
                    End If
                End If
            Next Cnt
        End If


        ' With a monetary objective, cost database coverage is checked for each pipe size range
        ' and then for individual pipes.
        If OptimizationData.OptimizeLevel = 4 Or OptimizationData.OptimizeLevel = 5 Then
            'Now if objective is monetary, but dimensionless diameter cost is being displayed
            'Must also include cost database check for Pipe Size intervals
            If OptimizationData.ObjectiveCategory = optobjCategoryEnum.optobjCatMonetary Then
                For Cnt = 1 To NumberOfProjectPipeSizeRanges
                    ' No database fails the range. A first description of "%ALL%" passes only when
                    ' GetNumCostDBs(False) finds at least one database connected to a pipe or
                    ' junction diameter field.
                    If PipeSizeRange(Cnt).NumCostDBsUsed = 0 Then
                        ErrMsg(4).Add(PipeSizeRange(Cnt).Name & " does not have a cost database assigned.")
                        ValidObjective(4) = False
                    ElseIf PipeSizeRange(Cnt).CostDBDesc(1) = "%ALL%" Then
                        If GetNumCostDBs(False) <= 0 Then
                            ValidObjective(4) = False
                            ErrMsg(4).Add(PipeSizeRange(Cnt).Name & " does not have a cost database assigned.")
                        End If
                    End If
                Next Cnt
                'Search for pipe sizes that have no database
                'only checks potential candidates.
                For Cnt = 1 To MaxPipeIndex
                    ' Under Option Strict Off, any nonzero flag counts as True, so every pipe with
                    ' a flag set is checked.
                    If PipeObj(Cnt).OptimizeFlag Then
                        ' Only pipes whose group index is below 1 are checked here.
                        If GetGroupIndexFromPipeIndex(Cnt) < 1 Then
                            If PipeObj(Cnt).NumCostDBsUsed = 0 Then
                                ErrMsg(4).Add(PipeObj(Cnt).NumberAndName(True, 1, False) & " does not have a cost database assigned.")
                                ValidObjective(4) = False
                            ElseIf PipeObj(Cnt).CostDBDesc(1) = "%ALL%" Then
                                If GetNumCostDBs(False) <= 0 Then
                                    ValidObjective(4) = False
                                    ErrMsg(4).Add(PipeObj(Cnt).NumberAndName(True, 1, False) & " does not have a cost database assigned.")
                                End If
                            End If
                        End If
                    End If
                Next Cnt
            End If
        ElseIf OptimizationData.OptimizeLevel = 2 Then
            'Now if objective is monetary, but dimensionless diameter cost is being displayed
            'Must also include cost database check for Pipe Size intervals
            If OptimizationData.ObjectiveCategory = optobjCategoryEnum.optobjCatMonetary Then
                ' At level 2 every flagged pipe is checked, without the group filter used at
                ' levels 4 and 5.
                For Cnt = 1 To MaxPipeIndex
                    If PipeObj(Cnt).OptimizeFlag Then
                        If PipeObj(Cnt).NumCostDBsUsed = 0 Then
                            ErrMsg(4).Add(PipeObj(Cnt).NumberAndName(True, 1, False) & " does not have a cost database assigned.")
                            ValidObjective(4) = False
                        ElseIf PipeObj(Cnt).CostDBDesc(1) = "%ALL%" Then
                            If GetNumCostDBs(False) <= 0 Then
                                ValidObjective(4) = False
                                ErrMsg(4).Add(PipeObj(Cnt).NumberAndName(True, 1, False) & " does not have a cost database assigned.")
                            End If
                        End If
                    End If
                Next Cnt
            End If
        End If


        'Check to see that there is at least one parameter in every design requirement
        If PipeConstraints IsNot Nothing Then
            ' Slot 3 requires every design requirement set for pipes, pumps, control valves and
            ' junctions to have at least one parameter. Each parameter must also have a value
            ' other than Single.MinValue, which marks it as unset. A kind whose collection is
            ' Nothing is skipped.
            For Cnt = 1 To PipeConstraints.NumConstraintSets
                If PipeConstraints.ConstraintSet(Cnt).NumConstraintParams = 0 Then
                    ValidObjective(3) = False
                    ErrMsg(3).Add("Pipe Design Requirement " & PipeConstraints.ConstraintSet(Cnt).SetName & " does not have a parameter.")
                Else
                    For Cnt2 As Integer = 1 To PipeConstraints.ConstraintSet(Cnt).NumConstraintParams
                        ' One message is added per unset value. For example, a set with two unset
                        ' parameters adds the same message twice.
                        If PipeConstraints.ConstraintSet(Cnt).ConstraintValue(Cnt2) = Single.MinValue Then
                            ValidObjective(3) = False
                            ErrMsg(3).Add("Pipe Design Requirement " & PipeConstraints.ConstraintSet(Cnt).SetName & " does not have a value.")
                        End If
                    Next Cnt2
                End If
            Next Cnt
        End If
        ' The pump requirement sets follow the same rules as the pipe sets above.
        If PumpConstraints IsNot Nothing Then
            For Cnt = 1 To PumpConstraints.NumConstraintSets
                If PumpConstraints.ConstraintSet(Cnt).NumConstraintParams = 0 Then
                    ValidObjective(3) = False
                    ErrMsg(3).Add("Pump Design Requirement " & PumpConstraints.ConstraintSet(Cnt).SetName & " does not have a parameter.")
                Else
                    For Cnt2 As Integer = 1 To PumpConstraints.ConstraintSet(Cnt).NumConstraintParams
                        If PumpConstraints.ConstraintSet(Cnt).ConstraintValue(Cnt2) = Single.MinValue Then
                            ValidObjective(3) = False
                            ErrMsg(3).Add("Pump Design Requirement " & PumpConstraints.ConstraintSet(Cnt).SetName & " does not have a value.")
                        End If
                    Next Cnt2
                End If
            Next Cnt
        End If
        ' The control valve requirement sets follow the same rules.
        If CVConstraints IsNot Nothing Then
            For Cnt = 1 To CVConstraints.NumConstraintSets
                If CVConstraints.ConstraintSet(Cnt).NumConstraintParams = 0 Then
                    ValidObjective(3) = False
                    ErrMsg(3).Add("Control Valve Design Requirement " & CVConstraints.ConstraintSet(Cnt).SetName & " does not have a parameter.")
                Else
                    For Cnt2 As Integer = 1 To CVConstraints.ConstraintSet(Cnt).NumConstraintParams
                        If CVConstraints.ConstraintSet(Cnt).ConstraintValue(Cnt2) = Single.MinValue Then
                            ValidObjective(3) = False
                            ErrMsg(3).Add("Control Valve Design Requirement " & CVConstraints.ConstraintSet(Cnt).SetName & " does not have a value.")
                        End If
                    Next Cnt2
                End If
            Next Cnt
        End If
        ' The junction requirement sets follow the same rules.
        If JctConstraints IsNot Nothing Then
            For Cnt = 1 To JctConstraints.NumConstraintSets
                If JctConstraints.ConstraintSet(Cnt).NumConstraintParams = 0 Then
                    ValidObjective(3) = False
                    ErrMsg(3).Add("Junction Design Requirement " & JctConstraints.ConstraintSet(Cnt).SetName & " does not have a parameter.")
                Else
                    For Cnt2 As Integer = 1 To JctConstraints.ConstraintSet(Cnt).NumConstraintParams
                        If JctConstraints.ConstraintSet(Cnt).ConstraintValue(Cnt2) = Single.MinValue Then
                            ValidObjective(3) = False
                            ErrMsg(3).Add("Junction Design Requirement " & JctConstraints.ConstraintSet(Cnt).SetName & " does not have a value.")
                        End If
                    Next Cnt2
                End If
            Next Cnt
        End If

        ' The command is enabled only if all seven slots are valid.
        CmdBarIsEnabled = True
        For Cnt = 0 To 6
            If ValidObjective(Cnt) = False Then
                CmdBarIsEnabled = False
                Exit For 'No reason to continue once a false is found.
            End If
        Next Cnt

        ' Each passing slot gets a single confirmation line, so the panel has text for every
        ' passing slot. A failing slot keeps only its failure messages.
        For Cnt = 0 To 6
            If ValidObjective(Cnt) = True Then
                ' The slot index is cast to undefinedSizingItemsEnum, so slot order must match
                ' that enum's order.
                ErrMsg(Cnt).Add("All " & GetUndefinedSizingPanelText(CType(Cnt, undefinedSizingItemsEnum)) & " items defined.")
            End If
        Next Cnt

        ' The enabled state is written through FORMMDI's default indexed member: index 4 in sizing
        ' mode, index 6 otherwise. Only sizing mode also resets the checklist control and passes
        ' both arrays to the sizing panel.
        If IsAutomatedSizingUsedAny() Then
            'Update all relevant menu items with new status
            FORMMDI(4) = CmdBarIsEnabled
            FormChecklist.CheckListUC_OnForm.SetupUCBeforeLoad()  'Get it to reset its value
            FORMSizingPanel.RefreshSizingIconsStatus(ErrMsg, ValidObjective)
        Else
            FORMMDI(6) = CmdBarIsEnabled
        End If
    End Sub

    ''' <summary>
    ''' A monetary objective always returns "Cost". Otherwise the first objective cost type picks
    ''' the label, and SimpleVersion selects the short word. For example, pipe-and-fluid weight
    ''' gives "Pipe and Fluid Weight", or "Weight" when SimpleVersion is True. With no cost types,
    ''' or an unlisted type, it returns "Cost".
    ''' </summary>
    Friend Function GetSizingCostString(Optional ByVal SimpleVersion As Boolean = False) As String
        If OptimizationData.ObjectiveCategory = optobjCategoryEnum.optobjCatMonetary Then
            GetSizingCostString = "Cost"
        Else
            If OptimizationData.NumObjectiveCostTypes > 0 Then
                Select Case OptimizationData.ObjectiveCostType(1)
                    Case optobjCostTypeEnum.optobjCostTypePipeWeight
                        GetSizingCostString = If(SimpleVersion, "Weight", "Pipe Weight")
                    Case optobjCostTypeEnum.optobjCostTypePipeFluidWeight
                        GetSizingCostString = If(SimpleVersion, "Weight", "Pipe and Fluid Weight")
                    Case optobjCostTypeEnum.optobjCostTypeInnerSurface
                        GetSizingCostString = If(SimpleVersion, "Area", "Surface Area")
                    Case optobjCostTypeEnum.optobjCostTypeFlowVolume
                        GetSizingCostString = If(SimpleVersion, "Volume", "Flow Volume")
                    Case Else
                        GetSizingCostString = "Cost"
                End Select
            Else
                GetSizingCostString = "Cost"
            End If
        End If
    End Function

    ''' <summary>
    ''' The ElseIf chain counts each database at most once, even when several diameter fields are
    ''' connected.
    ''' </summary>
    Private Function GetNumCostDBs(ByVal PipeDBsOnly As Boolean) As Integer
        'Counts the cost databases in the project that are connected to a diameter field.
        'if PipeDBsOnly = True, Jct databases are not checked

        'Localizations
        Dim ReferenceExists As Boolean
        ' Loop counter over the databases, from 1 to NumDatabases.
        Dim Cnt As Integer
        ' Stays 0 when no database has a matching connected field.
        Dim Count As Integer = 0

        'initialize local
        ReferenceExists = False

        Try
            ' When DatabaseObj is Nothing, Exit Function returns the function's default value of
            ' 0.
            If Not DatabaseObj Is Nothing Then
                ' Loop through all databases
                For Cnt = 1 To NumDatabases
                    ' The flag is reset for each database so an earlier match cannot carry over.
                    ReferenceExists = False

                    'Check Pipe Diam
                    If DatabaseObj(Cnt).IsDBFieldConnected(CInt(optparamCodes.optparamCodePIPEDIAMETER)) Then
                        ReferenceExists = True
                    ElseIf DatabaseObj(Cnt).IsDBFieldConnected(CInt(optparamCodes.optparamCodePIPEINTDIAM)) Then
                        'Check IntDiam
                        ReferenceExists = True
                    Else 'Check Jct
                        ' Junction diameter connections count only when PipeDBsOnly is False. The
                        ' calls above all pass False.
                        If Not PipeDBsOnly Then
                            If DatabaseObj(Cnt).IsDBFieldConnected(CInt(optparamCodes.optparamCodeJUNCTIONDIAMETER)) Then
                                ReferenceExists = True
                            End If
                        End If
                    End If

                    If ReferenceExists Then
                        Count += 1
                    End If
                Next Cnt
            Else
                Exit Function
            End If
        Catch ex As Exception
            Return 0        'Must send zero rather than -1 because -1 tells code that calc hasn't been done, hence no databases.
        End Try

        Return Count
    End Function

    ''' <summary>
    ''' Used before writing GO.inp so the cost report lists only parameters for the active category.
    ''' Any stray parameter resets the whole report to defaults.
    ''' </summary>
    Friend Sub CheckCostReportConsistency()
        'This sub checks to see if the current cost report contains only parameters
        'for the current objective and/or cost category.  If other parameters
        'are currently in the cost report, the cost report is reset to default.
        'Must be run before writing the GO.inp file for optimization.
        'If cost reporting is turned off, it is always considered consistent.

        'Locals
        Dim TestCostCategory As Integer
        ' Parameter ID of the current report entry, used to index CostReportOutputParams.
        Dim ID As Integer
        ' Number of entries that match the test category, used as the next write position in
        ' Index.
        Dim Count As Integer
        ' Becomes True as soon as one report entry belongs to another category.
        Dim CountNonMatching As Boolean
        ' Receives the IDs of matching entries, starting at position 1.
        Dim Index() As Integer

        'Initialize
        If IsAutomatedSizingUsedAny() Then
            ' Sizing mode uses the objective category and falls back to engineering. Plain cost
            ' mode uses CostDataType and falls back to monetary. Level 0 in either mode exits
            ' immediately.
            If OptimizationData.OptimizeLevel = 0 Then
                Exit Sub
            Else
                If OptimizationData.ObjectiveCategory > optobjCategoryEnum.optobjCatNoValue Then
                    TestCostCategory = OptimizationData.ObjectiveCategory
                Else
                    TestCostCategory = optCostCatEngineer
                End If
            End If
        Else
            If CostSettings.CostLevel = 0 Then
                Exit Sub
            Else
                If CostSettings.CostDataType > optobjCategoryEnum.optobjCatNoValue Then
                    TestCostCategory = CostSettings.CostDataType
                Else
                    TestCostCategory = optCostCatMonetary
                End If
            End If
        End If
        ' Sized up to optCostCatMonetary, which the loop in SetCostReportParamAvailibility also
        ' uses as the last report item index.
        ReDim Index(0 To OptimizationCostReportItems.optCostCatMonetary)

        'Look for extra items not applicable to cost selection
        Count = 0
        CountNonMatching = False
        For Cnt As Integer = 1 To OutputData.NumCostReportParamsUsed
            ID = OutputData.DisplayOrderCostReport(Cnt).ParamID
            With CostReportOutputParams(ID)
                ' Items in the optCostCatAll group always match. Any other group must equal the
                ' test category.
                If .OutputGroup <> TestCostCategory And .OutputGroup <> optCostCatAll Then
                    CountNonMatching = True
                Else
                    Count = Count + 1
                    Index(Count) = ID
                    If .UsesUnits Then
                        ' Display units outside the parameter's unit family are replaced with the
                        ' default units of the current unit system. This happens even when the
                        ' report is reset afterwards.
                        If Not IsUnitsInFamily(.UnitType, OutputData.DisplayOrderCostReport(Cnt).OutputDisplayUnits) Then
                            OutputData.DisplayOrderCostReport(Cnt).OutputDisplayUnits = UNITS.GetDefaultUnits(.UnitType, ParameterData.UnitSystem, False)
                        End If
                    End If
                End If
            End With
        Next Cnt

        ' Matching reports keep their order and only get the unit repairs. A report with any
        ' mismatch is rebuilt by SetCostReportDefault, followed by SetOutputCostUnits.
        If CountNonMatching Then 'Only reset if an extra item is found
            SetCostReportDefault(OutputData, True, False)
            SetOutputCostUnits(True, False)
        End If
    End Sub

    '*******************
    Friend Sub DispJctOptOutput(ByRef JctType As Integer, ByRef JctIndexFromRow() As Integer)
    End Sub

    '***************************************************************
    Friend Sub SetCostReportParamAvailibility(ByVal LocalCostCalcMode As Integer, ByRef OptCategory As Integer, ByRef OptCostType As optobjCostTypeEnum)
        'Called after an objective has been chosen and after a new cost category type has been selected on the OptCostPage

        'Locals
        Dim Cnt As Integer
        ' Sets DisplayStatus on the cost report parameters for the chosen category, then the
        ' manufacturer output columns for the calculation mode. CostParamID is the single
        ' parameter kept visible for a non-monetary category and stays 0 on the monetary path or
        ' for an unmatched cost type.
        Dim CostParamID As Integer
        ' Declared but never assigned in this routine.
        Dim AlwaysOnParamID As Integer

        ' In EXE_Mode a failing assignment is skipped, so the remaining visibility settings are
        ' still applied.
        If EXE_Mode Then On Error Resume Next
        'First set availibilty for all
        If OptCategory = optCostCatMonetary Then
            CostParamID = 0
            ' Items 1 to optCostCatMonetary are all visited. Items whose group is optCostCatAll or
            ' below are never changed on this path.
            For Cnt = 1 To OptimizationCostReportItems.optCostCatMonetary
                With CostReportOutputParams(Cnt)
                    ' Because OptCategory is monetary here, this hides every non-monetary item
                    ' that has a specific group.
                    If .OutputGroup <> OptCategory And .OutputGroup > optCostCatAll Then
                        .DisplayStatus = OUTPUT_HIDDEN
                    ElseIf Not LocalCostCalcMode = costcalcmodeEnum.costcalcAlways And .ID <> optparamCodeCOSTPD And .ID <> optparamCodeCOSTPU And .OutputGroup > optCostCatAll Then
                        .DisplayStatus = OUTPUT_HIDDEN
                    ' Otherwise a negative, hidden status is raised to OUTPUT_DONTCARE so the item
                    ' becomes selectable again.
                    ElseIf .DisplayStatus < 0 And .OutputGroup > optCostCatAll Then
                        .DisplayStatus = OUTPUT_DONTCARE
                    End If
                End With
            Next Cnt
        Else
            ' Maps the non-monetary cost type to its single report parameter. Other cost types
            ' leave CostParamID at 0.
            Select Case OptCostType
                Case optobjCostTypeEnum.optobjCostTypeFlowVolume
                    CostParamID = optparamCodeCSTFLWVL
                Case optobjCostTypeEnum.optobjCostTypeInnerSurface
                    CostParamID = optparamCodeCSTSRFCA
                Case optobjCostTypeEnum.optobjCostTypePipeWeight
                    CostParamID = optparamCodeCSTWEIGHT
                Case optobjCostTypeEnum.optobjCostTypePipeFluidWeight
                    CostParamID = optparamCodeCSTWGHTP
            End Select
            For Cnt = 1 To OptimizationCostReportItems.optCostCatMonetary
                With CostReportOutputParams(Cnt)
                    ' Within the chosen category every item but CostParamID is hidden if currently
                    ' shown or selectable. CostParamID itself is restored to OUTPUT_DONTCARE if
                    ' hidden, and items of other categories are hidden. For example, pipe weight
                    ' keeps CSTWEIGHT available and hides CSTSRFCA.
                    If .DisplayStatus >= OUTPUT_DONTCARE And .OutputGroup = OptCategory And Not .ID = CostParamID Then
                        .DisplayStatus = OUTPUT_HIDDEN
                    ElseIf .ID = CostParamID And .DisplayStatus < OUTPUT_DONTCARE Then
                        .DisplayStatus = OUTPUT_DONTCARE
                    ElseIf .OutputGroup <> OptCategory And .OutputGroup > optCostCatAll Then
                        .DisplayStatus = OUTPUT_HIDDEN
                    End If
                End With
            Next Cnt
        End If
        ' Manufacturer output for pipes and junctions is hidden in the NoIcons and MonetaryOnly
        ' modes and made selectable in Always mode. Any other mode leaves it unchanged.
        Select Case LocalCostCalcMode
            Case costcalcmodeEnum.costcalcNoIcons
                PipeOutputParams(optparamCodeSPMANUF).DisplayStatus = OUTPUT_HIDDEN
                JctOutputParams(optparamCodeJCTMANUFACTURER).DisplayStatus = OUTPUT_HIDDEN
            Case costcalcmodeEnum.costcalcMonetaryOnly
                PipeOutputParams(optparamCodeSPMANUF).DisplayStatus = OUTPUT_HIDDEN
                JctOutputParams(optparamCodeJCTMANUFACTURER).DisplayStatus = OUTPUT_HIDDEN
            Case costcalcmodeEnum.costcalcAlways
                PipeOutputParams(optparamCodeSPMANUF).DisplayStatus = OUTPUT_DONTCARE
                JctOutputParams(optparamCodeJCTMANUFACTURER).DisplayStatus = OUTPUT_DONTCARE

        End Select
    End Sub


End Module
