Option Compare Text
Option Explicit On
Option Strict On
Imports System.Math

Partial Module SolveMod

#Region "Global Variables"

    '---------------------------------------------------------------------------------------------
    ' SolverError - code returned by the solver to indicate status of the solution.
    '               Valid values are:
    '                   0   - solution successful
    '                   >0  - solution unsuccessful
    '                   Possible unsucessful values:
    '                       1 - invalid topology
    '                       2 - invalid network data
    '                       3 - could not find a feasible solution
    ' SolverFailed - code to indicate whether the solution failed or was successful.
    '                If slvsFailureCodes is True and SolverError > 0, then SolverFailed will equal
    '                SolverError, otherwise it will equal 0.
    '---------------------------------------------------------------------------------------------

#End Region

#Region "Global Array data"

    '---------------------------------------------------------------------------------------------
    ' SolverLegObj - an object of type CLegObject that stores basic network information about each leg.
    '                Can include legs that are pipes, pumps, compressors, open valves, control valves.
    '                Does not include closed legs.
    '                Index is independent of scenario number
    '               same sized array used in solver for all scenarios
    ' NumSolverLegObjs - the current number of elements in the SolverLegObj array.
    '---------------------------------------------------------------------------------------------
    '---------------------------------------------------------------------------------------------
    ' SolverLoopObj - an object of type CLoopObj that stores basic network information about each loop.
    ' NumSolverLoopObjs - the current number of elements in the SolverLoopObj array.
    '---------------------------------------------------------------------------------------------
#Region "Output Data"

#End Region

#End Region

#Region " Procedures"
    Friend Function GetRowTextWithSpclCondSymbol(ByRef ObjType As objtypesEnum, ByRef Row As Integer, _
                                  ByRef UseOutputFile As Boolean, ByRef TimeStep As Integer) As String

        Dim TempString As String
        Dim ObjIndex, lReturn As Integer
        Dim DispText, SpclCondSymbol, TempString1 As String

        SpclCondSymbol = ""
        ' Multi-scenario display indents every row by four spaces.
        If OutputData.MultiScenDisplay = 0 Then
            TempString1 = ""
        Else
            TempString1 = "    "
        End If

        Select Case ObjType
            Case objtypesEnum.objtypePipe
                DispText = MSPipeOutput.DispText(Row)
                'Get the special condition symbol
                If UseOutputFile = False And TimeStep < 0 Then
                    ObjIndex = MSPipeOutput.CurrentScenarioObjIndex(Row)
                    If PipeObj(ObjIndex).SpecialConditionSolver = 1 Then
                        SpclCondSymbol = WorkspacePref.ClosedPipeSymbol.ToString.Trim
                    End If
                Else
                    lReturn = GetSpecCondAndStatus(objtypesEnum.objtypePipe, Row, 145, TimeStep)
                    If lReturn = 1 Then
                        SpclCondSymbol = WorkspacePref.ClosedPipeSymbol.ToString.Trim
                    End If
                End If

            Case objtypesEnum.objtypeJct
                DispText = MSJctOutput.DispText(Row)
                'Get the special condition symbol
                If UseOutputFile = False And TimeStep < 0 Then
                    ObjIndex = MSJctOutput.CurrentScenarioObjIndex(Row)
                    If JctObj(ObjIndex).SpecialConditionSolver = 1 Then
                        SpclCondSymbol = WorkspacePref.ClosedJctSymbol.ToString.Trim
                    End If
                Else
                    lReturn = GetSpecCondAndStatus(objtypesEnum.objtypeJct, Row, 61, TimeStep)
                    If lReturn = 1 Then
                        SpclCondSymbol = WorkspacePref.ClosedJctSymbol.ToString.Trim
                    End If
                End If

            Case objtypesEnum.objtypePumpSummary
                DispText = MSPumpSumOutput.DispText(Row)
                'Get the special condition symbol
                If UseOutputFile = False And TimeStep < 0 Then
                    ObjIndex = MSPumpSumOutput.CurrentScenarioObjIndex(Row)
                    If JctObj(ObjIndex).SpecialConditionSolver = 1 Then
                        SpclCondSymbol = WorkspacePref.ClosedJctSymbol.ToString.Trim
                    End If
                Else
                    lReturn = GetSpecCondAndStatus(objtypesEnum.objtypePumpSummary, Row, 61, TimeStep)
                    If lReturn = 1 Then
                        SpclCondSymbol = WorkspacePref.ClosedJctSymbol.ToString.Trim
                    End If
                End If

            Case objtypesEnum.objtypeValveSummary
                DispText = MSValveSumOutput.DispText(Row)
                'Get the special condition symbol
                If UseOutputFile = False And TimeStep < 0 Then
                    ' The sign of the valve row item gives the flow direction, and only its
                    ' absolute value is a junction index.
                    ObjIndex = MSValveSumOutput(Row)
                    lReturn = JctObj(Abs(ObjIndex)).SpecialConditionSolver

                    'check if opposite direction
                    If ObjIndex > 0 Then
                        ' Status 1 means closed in either direction. Status 3 marks it only for a
                        ' positive item and status 4 only for a negative one.
                        If lReturn = 1 Or lReturn = 3 Then
                            SpclCondSymbol = WorkspacePref.ClosedJctSymbol.ToString.Trim
                        End If
                    Else
                        If lReturn = 1 Or lReturn = 4 Then
                            SpclCondSymbol = WorkspacePref.ClosedJctSymbol.ToString.Trim
                        End If
                    End If

                Else
                    lReturn = GetSpecCondAndStatus(objtypesEnum.objtypeValveSummary, Row, 61, TimeStep)
                    If lReturn = 1 Then
                        SpclCondSymbol = WorkspacePref.ClosedJctSymbol.ToString.Trim
                    Else
                        ' This is the same direction rule as the live-object path above, applied
                        ' to the status read from the output file.
                        If lReturn = 3 And MSValveSumOutput(Row) > 0 Then
                            SpclCondSymbol = WorkspacePref.ClosedJctSymbol.ToString.Trim
                        ElseIf lReturn = 4 And MSValveSumOutput(Row) < 0 Then
                            SpclCondSymbol = WorkspacePref.ClosedJctSymbol.ToString.Trim
                        End If
                    End If
                End If

            Case objtypesEnum.objtypeHexSummary
                DispText = MSHexSumOutput.DispText(Row)
                'Get the special condition symbol
                If UseOutputFile = False And TimeStep < 0 Then
                    ObjIndex = MSHexSumOutput.CurrentScenarioObjIndex(Row)
                    If JctObj(ObjIndex).SpecialConditionSolver = 1 Then
                        SpclCondSymbol = WorkspacePref.ClosedJctSymbol.ToString.Trim
                    End If
                Else
                    lReturn = GetSpecCondAndStatus(objtypesEnum.objtypeHexSummary, Row, 61, TimeStep)
                    If lReturn = 1 Then
                        SpclCondSymbol = WorkspacePref.ClosedJctSymbol.ToString.Trim
                    End If
                End If

            Case objtypesEnum.objtypeTankSummary
                DispText = MSTankSumOutput.DispText(Row)
                'Get the special condition symbol
                If UseOutputFile = False And TimeStep < 0 Then
                    ObjIndex = MSTankSumOutput.CurrentScenarioObjIndex(Row)
                    If JctObj(ObjIndex).SpecialConditionSolver = 1 Then
                        SpclCondSymbol = WorkspacePref.ClosedJctSymbol.ToString.Trim
                    End If
                Else
                    lReturn = GetSpecCondAndStatus(objtypesEnum.objtypeTankSummary, Row, 61, TimeStep)
                    If lReturn = 1 Then
                        SpclCondSymbol = WorkspacePref.ClosedJctSymbol.ToString.Trim
                    End If
                End If

            Case objtypesEnum.objtypePipeOptOutput
                DispText = MSOptPipeOutput.DispText(Row)
                'Get the special condition symbol
                If UseOutputFile = False And TimeStep < 0 Then
                    ObjIndex = MSOptPipeOutput.CurrentScenarioObjIndex(Row)
                    If PipeObj(ObjIndex).SpecialConditionSolver = 1 Then
                        SpclCondSymbol = WorkspacePref.ClosedPipeSymbol.ToString.Trim
                    End If
                Else
                    lReturn = GetSpecCondAndStatus(objtypesEnum.objtypePipeOptOutput, Row, 145, TimeStep)
                    If lReturn = 1 Then
                        SpclCondSymbol = WorkspacePref.ClosedPipeSymbol.ToString.Trim
                    End If
                End If

            Case objtypesEnum.objtypeSlurryOutput
                DispText = MSSlurryOutput.DispText(Row)
                'Get the special condition symbol
                If UseOutputFile = False And TimeStep < 0 Then
                    ObjIndex = MSSlurryOutput.CurrentScenarioObjIndex(Row)
                    If PipeObj(ObjIndex).SpecialConditionSolver = 1 Then
                        SpclCondSymbol = WorkspacePref.ClosedPipeSymbol.ToString.Trim
                    End If
                Else
                    lReturn = GetSpecCondAndStatus(objtypesEnum.objtypeSlurryOutput, Row, 145, TimeStep)
                    If lReturn = 1 Then
                        SpclCondSymbol = WorkspacePref.ClosedPipeSymbol.ToString.Trim
                    End If
                End If

        End Select
        ' The row text is built as indent, then the closed symbol, then the trimmed display text,
        ' so the symbol sits right before the text.
        TempString = TempString1 & SpclCondSymbol & DispText.Trim
        Return TempString

    End Function
    ''' -------------------------------------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' NOTE: using this function now rather than NumberScenariosWithCondition because it checks
    '''       for all MS scenarios.
    ''' </summary>
    ''' ---------------------------------------------------------------------------------------------------------------------------
    Friend Function GetSpecCondAndStatus(ByRef ObjType As objtypesEnum, ByRef OutputRow As Integer, ByRef OutputType As Integer, ByVal TimeStep As Integer) As Integer

        Dim TransTag, ScenIndex, TransFileIndex As Integer
        Dim TransObjType As TransObjTypeEnum
        Dim TempSingle As Single

        ' TimeStep is ByVal, so this clamp does not change the caller's value. A steady-state
        ' request reads time step 0.
        If TimeStep < 0 Then TimeStep = 0

        ' Row 0 is the totals row in the summary outputs and has no object, so it has no special
        ' condition.
        If OutputRow = 0 Then
            GetSpecCondAndStatus = 0 'spcl cond none
            Exit Function
        End If

        Select Case ObjType
            Case objtypesEnum.objtypePipe
                TransObjType = TransObjTypeEnum.TransObjTypePipe
                ScenIndex = MSPipeOutput.MSOutScenIndex(OutputRow)
                TransTag = MSPipeOutput(OutputRow)
            Case objtypesEnum.objtypeJct
                TransObjType = TransObjTypeEnum.TransObjTypeJct
                ScenIndex = MSJctOutput.MSOutScenIndex(OutputRow)
                TransTag = MSJctOutput(OutputRow)
            Case objtypesEnum.objtypePumpSummary
                TransObjType = TransObjTypeEnum.TransObjTypeJct
                ScenIndex = MSPumpSumOutput.MSOutScenIndex(OutputRow)
                TransTag = MSPumpSumOutput(OutputRow)
            Case objtypesEnum.objtypeValveSummary
                TransObjType = TransObjTypeEnum.TransObjTypeJct
                ScenIndex = MSValveSumOutput.MSOutScenIndex(OutputRow)
                ' The sign carries valve direction, so the absolute value is the tag used to look
                ' up the object in the file.
                TransTag = Abs(MSValveSumOutput(OutputRow))
            Case objtypesEnum.objtypeHexSummary
                TransObjType = TransObjTypeEnum.TransObjTypeJct
                ScenIndex = MSHexSumOutput.MSOutScenIndex(OutputRow)
                TransTag = MSHexSumOutput(OutputRow)
            Case objtypesEnum.objtypeTankSummary
                TransObjType = TransObjTypeEnum.TransObjTypeJct
                ScenIndex = MSTankSumOutput.MSOutScenIndex(OutputRow)
                TransTag = MSTankSumOutput(OutputRow)
            Case objtypesEnum.objtypePipeOptOutput
                TransObjType = TransObjTypeEnum.TransObjTypePipe
                ScenIndex = MSOptPipeOutput.MSOutScenIndex(OutputRow)
                TransTag = MSOptPipeOutput(OutputRow)
            Case objtypesEnum.objtypeSlurryOutput
                TransObjType = TransObjTypeEnum.TransObjTypePipe
                ScenIndex = MSSlurryOutput.MSOutScenIndex(OutputRow)
                TransTag = MSSlurryOutput(OutputRow)
        End Select

        'check if transient file, if not transient, should never get here
        TransFileIndex = MSOutputTransFileIndex(ScenIndex)

        ' Index 0 selects the steady-state file TransOutFile. Any other index selects that
        ' scenario's transient file.
        If TransFileIndex = 0 Then 'ss file
            TempSingle = TransOutFile.GetSingleValue(TransObjType, TransTag, _
                         OutputType, 0, TimeStep, "None", True, 0)
        Else 'transient file
            TempSingle = MSOutputTransFile(TransFileIndex).GetSingleValue(TransObjType, TransTag, _
                         OutputType, 0, TimeStep, "None", True, 0)
        End If
        ' Values at or below the special output flag threshold mean no condition, and 0 is
        ' returned.
        If CDbl(TempSingle) > GetSpecialOutputFlags(0, True) Then
            GetSpecCondAndStatus = CInteger(CStr(TempSingle), False)
        Else
            Return 0
        End If

    End Function

    Friend Function GetTransFileIndexFromTag(ByRef TransFileIndex As Integer, _
                       ByRef ObjectType As TransObjTypeEnum, ByRef Tag As Integer, Optional SuggestedIndex As Integer = 0) As Integer
        Dim TransObjIndex As Integer = 0

        ' Returns 0 when the file is missing or TransFileIndex is outside 0 to
        ' MSOutputNumScenarios. Otherwise it returns the object index that the file finds for the
        ' tag.
        If TransFileIndex = 0 Then
            If TransOutFile Is Nothing Then Exit Function
            TransObjIndex = TransOutFile.GetObjIndexFromTag(ObjectType, Tag, SuggestedIndex)
        ElseIf TransFileIndex > 0 And TransFileIndex <= MSOutputNumScenarios Then
            If MSOutputTransFile(TransFileIndex) Is Nothing Then Exit Function
            TransObjIndex = MSOutputTransFile(TransFileIndex).GetObjIndexFromTag(ObjectType, Tag, SuggestedIndex)
        Else
            Exit Function
        End If

        GetTransFileIndexFromTag = CInt(TransObjIndex)

    End Function


    '''-------------------------------------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Scen free
    ''' </summary>
    '''---------------------------------------------------------------------------------------------------------------------------
    Private Function JctIsInternalReliefValveCvVariableOpen(ByRef JctIndex As Integer) As Boolean

        'Added to fix steady state solve to exclude open relief valve with variable Cv from the open legs at the junction
        'however, does not exclude a closed relief value with variable Cv

        JctIsInternalReliefValveCvVariableOpen = False

        'check if open
        If JctObj(JctIndex).JctType = 21 And _
            JctObj(JctIndex).GetJctState = jctstatusEnum.jctstatusOpen Then

            'check if variable Cv valve
            If JctObj(JctIndex).JReliefValve.ValveType = 1 Then
                'check if Cv type (formerly curve type)
                If JctObj(JctIndex).JReliefValve.LossType = 5 Then
                    JctIsInternalReliefValveCvVariableOpen = True

                ElseIf JctObj(JctIndex).JReliefValve.LossType = 8 Then
                    JctIsInternalReliefValveCvVariableOpen = True

                End If

            End If

        End If

    End Function

    Private Sub CheckOptCostConsistency()
        'if not optcalc, not w/ full cost info, don't set OptCostData or costsettings back, too many dependent values need to be reset
        'cost is forced to be monetary for total cost calcs
        If ShowFullCostInfo() = True Then Exit Sub

        'check data in optcostdata and assign to objects
        'set cost settings consistent with this
        If CostSettings.CostLevel = 0 Then Exit Sub
        'default to monetary
        If CostSettings.CostDataType <> optobjCategoryEnum.optobjCatMonetary Then
            'could add question form so only one cost type is allowed
            CostSettings.CostDataType = optobjCategoryEnum.optobjCatMonetary
            ' The count is set to 1 before indexing, so entry 1 is the one overwritten. Any later
            ' entries stay in the array but fall beyond NumCostTypes.
            CostSettings.NumCostTypes = 1
            CostSettings.CostType(CostSettings.NumCostTypes) = optobjCostTypeEnum.optobjCostTypeOperation
        ElseIf CostSettings.NumCostTypes > 1 Then
            CostSettings.NumCostTypes = 1
            CostSettings.CostType(CostSettings.NumCostTypes) = optobjCostTypeEnum.optobjCostTypeOperation
        ElseIf CostSettings.NumCostTypes = 1 AndAlso CostSettings.CostType(1) <> optobjCostTypeEnum.optobjCostTypeOperation Then
            CostSettings.CostType(1) = optobjCostTypeEnum.optobjCostTypeOperation
        End If

    End Sub


    Friend Sub ReOrderMSOutputObj(ByRef ObjType As objtypesEnum, ByRef RefRowOrder() As Integer)
        'need to reorder grid info here because ms display of casses with scenarios is not ordered
        Dim ii, jj, CurrScenIndex As Integer

        Select Case ObjType
            Case objtypesEnum.objtypePipe
                ' Rows must be reordered before OutputGridRow is reassigned, because jj indexes
                ' the reordered list.
                MSPipeOutput.ReOrderGridInfo(RefRowOrder)
                CurrScenIndex = ScenarioMgr.CurrentNumber
                With MSPipeOutput
                    For jj = 1 To .NumItems
                        ' Only rows of the current scenario are written back, so each pipe points
                        ' to its own grid row and not to another scenario's copy.
                        If .ScenIndex(jj) = CurrScenIndex Then PipeObj(.ObjIndex(jj)).OutputGridRow = jj
                    Next
                End With

            Case objtypesEnum.objtypeJct
                MSJctOutput.ReOrderGridInfo(RefRowOrder)
                CurrScenIndex = ScenarioMgr.CurrentNumber
                With MSJctOutput
                    For jj = 1 To .NumItems
                        ' This follows the same rule as for pipes, applied to junction rows.
                        If .ScenIndex(jj) = CurrScenIndex Then JctObj(.ObjIndex(jj)).OutputGridRow = jj
                    Next
                End With

            Case objtypesEnum.objtypePumpSummary
                MSPumpSumOutput.ReOrderGridInfo(RefRowOrder)

            Case objtypesEnum.objtypeValveSummary
                MSValveSumOutput.ReOrderGridInfo(RefRowOrder)

            Case objtypesEnum.objtypeHexSummary
                MSHexSumOutput.ReOrderGridInfo(RefRowOrder)

            Case objtypesEnum.objtypeTankSummary
                MSTankSumOutput.ReOrderGridInfo(RefRowOrder)

            Case objtypesEnum.objtypeSlurryOutput
                MSSlurryOutput.ReOrderGridInfo(RefRowOrder)

        End Select

    End Sub
    Private Sub ResetControllingPumps()

        Dim phi As Integer

        'reset pumps that control pressure with a limit action so they start as not controlling
        For phi = 1 To MaxJctIndex
            If JctObj(phi).JctType = 17 Then
                With JctObj(phi).JPump
                    ' Only pressure-controlling pumps with ControlIfExceeded of 1 or more are
                    ' reset. Other pumps keep their IsPumpControlling state.
                    If (.IsControlDischargePressurePump = True Or .IsControlSuctionPressurePump = True) And .ControlIfExceeded >= 1 Then
                        .IsPumpControlling = False
                    End If
                End With
            End If
        Next

    End Sub

    Private Sub SetSolverFailedStatus()
        Dim gi As Integer

        'only set if screen version = use version or if task version >= 4, only check initial solution
        If FORMMDI.gscAccess <> gscAccessEnum.gscAccessUse And OptimizationData.OptimizeLevel < 4 Then Exit Sub

        ' SolverFailed is cleared only after the access check, so an early exit above leaves the
        ' previous value in place.
        SolverFailed = 0
        If SolverError <> SolverErrorEnum.NO_ERRORS Then
            SolverFailed = CInt(SolverError)
        Else
            For gi = 1 To NumSolverLegObjs
                If SolverLegObj(gi).ChokeStatus = ChokeParams.SET_FLOW_EXCEEDS_CHOKED_FLOW Then
                    ' Code 4 lies outside the SolverError codes 1 to 3, so callers can tell a
                    ' choked-flow failure apart from a solver error. The first choked leg is
                    ' enough.
                    SolverFailed = 4 'no solution
                    Exit For
                End If
            Next gi

        End If
    End Sub

    ''' -------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' for given starting leg, checks for all attached boundary jcts
    ''' </summary>
    ''' <remarks>
    ''' Scen free
    ''' </remarks>
    ''' -------------------------------------------------------------------------------------------------
    Private Sub CheckForBoundaries(ByRef StartingJct As Integer, ByRef StartingLeg As Integer, _
                                      ByRef NumBound As Integer, ByRef NumPress As Integer)

        Dim OtherJctIndex As Integer
        Dim SelectObj, TestLegIndex, ii As Integer

        ' The starting leg is marked done even when its far junction was already visited.
        SolverLegObj(StartingLeg).LegDoneStatus = 1
        OtherJctIndex = SolverLegObj(StartingLeg).GetOtherJctIndex(StartingJct)

        ' Each junction is counted at most once per search because of this flag. The caller must
        ' clear JctDoneStatus first, or junctions are silently skipped.
        If JctObj(OtherJctIndex).JctDoneStatus <> 0 Then Exit Sub

        JctObj(OtherJctIndex).JctDoneStatus = 1
        'check for boundary
        If IsJctABoundary(OtherJctIndex) Then NumBound += 1
        If IsJctAPressTypeBoundary(OtherJctIndex) Then
            NumPress += 1
        End If
        'check all other legs at that jct
        For ii = 1 To JctObj(OtherJctIndex).NumLegsAtJct
            TestLegIndex = JctObj(OtherJctIndex).LegsAtJct(ii)
            If SolverLegObj(TestLegIndex).LegDoneStatus = 0 And TestLegIndex <> StartingLeg Then
                CheckForBoundaries(OtherJctIndex, TestLegIndex, NumBound, NumPress)
            End If
        Next

    End Sub

    ''' -------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' for the given leg and jct search for a loop.
    ''' </summary>
    ''' <remarks>
    ''' Scen free
    ''' </remarks>
    ''' -------------------------------------------------------------------------------------------------
    Private Sub CheckForLoop(ByRef JctIndex As Integer, ByRef LegIndex As Integer, ByRef StartingJct As Integer, _
                             ByRef LoopFound As Boolean)

        Dim OtherJctIndex, TestLegIndex, ii, L, TempIndex As Integer
        Dim BackDirection As Boolean

        ' Marking the leg done before recursing stops the search from coming back along the same
        ' leg.
        SolverLegObj(LegIndex).LegDoneStatus = 1
        NumLegsBeingChecked += 1
        LegsBeingChecked(NumLegsBeingChecked) = LegIndex
        LegCheckedStartJctIndex(NumLegsBeingChecked) = JctIndex

        'determine the jct at the other end of the leg
        OtherJctIndex = SolverLegObj(LegIndex).GetOtherJctIndex(JctIndex)
        If OtherJctIndex = StartingJct Then
            'loop is found
            LoopFound = True
            'Check to ensure we don't already have this loop
            For ii = 1 To NumSolverLoopObjs
                ' The same loop is found again from every junction and leg on it, so CheckLoop
                ' filters out repeats before a new CLoopObj is added.
                If SolverLoopObj(ii).CheckLoop(NumLegsBeingChecked, LegsBeingChecked) = True Then
                    LoopFound = False
                    Exit For
                End If
            Next
            If LoopFound Then
                'this is a new loop
                NumSolverLoopObjs += 1
                ' The loop list is 1-based and grows by one per new loop, so element 0 is never
                ' used.
                ReDim Preserve SolverLoopObj(NumSolverLoopObjs)
                SolverLoopObj(NumSolverLoopObjs) = New CLoopObj

                'Record all the legs and jcts that are in this loop
                TempIndex = StartingJct
                For L = 1 To NumLegsBeingChecked
                    ' Each leg is given the direction in which the loop walk crosses it. Legs
                    ' A(j1-j2), B(j3-j2) and C(j3-j1) found from j1 are stored as A 1, B 2, C 1,
                    ' and the walk ends back at j1.
                    If SolverLegObj(LegsBeingChecked(L)).JctIndexAtEndPoint(1) = TempIndex Then
                        SolverLoopObj(NumSolverLoopObjs).AddLeg(LegsBeingChecked(L), 1)
                        TempIndex = SolverLegObj(LegsBeingChecked(L)).JctIndexAtEndPoint(2)
                    Else
                        SolverLoopObj(NumSolverLoopObjs).AddLeg(LegsBeingChecked(L), 2)
                        TempIndex = SolverLegObj(LegsBeingChecked(L)).JctIndexAtEndPoint(1)
                    End If
                Next
            End If
        Else
            'check to ensure we are not in a loop
            BackDirection = False
            ' Start at 2 because the first path entry begins at StartingJct, and reaching that
            ' junction is handled above as a closed loop. Meeting any other junction already on
            ' the path means a cycle that does not pass through StartingJct, so this branch stops.
            For L = 2 To NumLegsBeingChecked
                If OtherJctIndex = LegCheckedStartJctIndex(L) Then
                    BackDirection = True
                    Exit For
                End If
            Next
            ' start on next leg if doesn't pass starting jct and if not already going backwards
            If BackDirection = False Then
                For ii = 1 To JctObj(OtherJctIndex).NumLegsAtJct
                    TestLegIndex = JctObj(OtherJctIndex).LegsAtJct(ii)
                    If SolverLegObj(TestLegIndex).LegDoneStatus = 0 And TestLegIndex <> LegIndex Then
                        CheckForLoop(OtherJctIndex, TestLegIndex, StartingJct, LoopFound)
                    End If
                Next
            End If
        End If

        'remove info and back track
        LegsBeingChecked(NumLegsBeingChecked) = 0
        LegCheckedStartJctIndex(NumLegsBeingChecked) = 0
        NumLegsBeingChecked -= 1

    End Sub

    Friend Sub dbgPrintAllLoopObjs(Optional ByRef IncludeFullLegInfo As Boolean = False, Optional ByRef LoopIndex As Integer = 0)
        Dim ii, FirstIndex, LastIndex As Integer

        ' LoopIndex 0 prints every loop. Any other value prints only that loop, with no range
        ' check.
        If LoopIndex = 0 Then
            FirstIndex = 1
            LastIndex = NumSolverLoopObjs
        Else
            FirstIndex = LoopIndex
            LastIndex = LoopIndex
        End If

        For ii = FirstIndex To LastIndex
            SolverLoopObj(ii).dbgPrintLoopInfo(IncludeFullLegInfo)
        Next

    End Sub

    ''' -------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Sets the loop type of each loop before solving.
    ''' </summary>
    ''' -------------------------------------------------------------------------------------------------
    Private Sub DetermineIsolatedLoops()


        Dim LoopFound As Boolean
        Dim ii, gi, jj, L, gConstantPressureNodeIndex As Integer
        Dim iLegIndex, gi3, gj3, StartingJct, gIndex, jIndex As Integer
        Dim gCurrPressUnboundedLoops, gPressureLeftLoops, gNumBoundaries As Integer
        Dim ii_GotData As Integer

        'only used for solving loop equations

        'Purpose:       Sets the loop type in the loopobj class
        '               and sets the variable PressureJctIndex if the loop
        '               is not isolated

        ClearSolverLoopObjs()

        'if not isolated then checks for which jct the loop is not isolated and changes
        'the pressure at that jct to a defined constant pressure

        '  Step 1: find all loops and initialize variable

        For ii = 1 To MaxJctIndex

            ' Junctions with two or fewer pipes are not used as starting points for the loop
            ' search.
            If JctObj(ii).NumberOfPipes <= 2 Then GoTo CONTINUE_II

            For gi = 1 To JctObj(ii).NumLegsAtJct

                iLegIndex = JctObj(ii).LegsAtJct(gi)

                ' Legs with LegType 8 or above are never loop members, so no search starts from
                ' them.
                If SolverLegObj(iLegIndex).LegType >= 8 Then GoTo CONTINUE_GI

                StartingJct = ii
                LoopFound = False

                'reset stuff before call to checkforloop
                For gi3 = 1 To NumSolverLegObjs
                    SolverLegObj(gi3).LegDoneStatus = 0
                Next

                ReDim LegsBeingChecked(NumSolverLegObjs)
                ReDim LegCheckedStartJctIndex(NumSolverLegObjs)

                NumLegsBeingChecked = 0

                CheckForLoop(ii, iLegIndex, StartingJct, LoopFound)

CONTINUE_GI:
            Next gi

CONTINUE_II:
        Next ii


        For L = 1 To NumSolverLoopObjs
            'if not isolated loop, set default pressure boundary
            gNumBoundaries = 0
            gCurrPressUnboundedLoops = 0
            'set all jct to not done
            For ii = 1 To MaxJctIndex
                JctObj(ii).JctDoneStatus = 0
            Next ii
            'for each leg in loop
            For gi = 1 To SolverLoopObj(L).NumLegs

                iLegIndex = SolverLoopObj(L).LegIndex(gi)

                With SolverLegObj(iLegIndex)

                    gConstantPressureNodeIndex = .JctIndexAtEndPoint(SolverLoopObj(L).StartingEndpoint(gi))

                    gIndex = 0
                    'if a junction has another open leg then check it
                    If JctObj(gConstantPressureNodeIndex).NumOpenLegsAtJct <= 2 Then GoTo NEXT_GI

                    For gi3 = 1 To JctObj(gConstantPressureNodeIndex).NumLegsAtJct

                        gj3 = JctObj(gConstantPressureNodeIndex).LegsAtJct(gi3)
                        'Only one of the loop's connected legs count
                        If SolverLegObj(gj3).LegType >= 8 Then GoTo CONTINUE_GJ
                        If SolverLoopObj(L).LegPositionInLoop(gj3) <> 0 Then GoTo CONTINUE_GJ

                        'if an unattached leg is found see if the loop is pressure disconnected
                        For jj = 1 To NumSolverLegObjs
                            SolverLegObj(jj).LegDoneStatus = 0
                        Next jj
                        'set all legs in existing loop done so don't recheck
                        For jj = 1 To SolverLoopObj(L).NumLegs
                            SolverLegObj(SolverLoopObj(L).LegIndex(jj)).LegDoneStatus = 1
                        Next jj

                        ReDim LegsBeingChecked(NumSolverLegObjs)
                        ReDim LegCheckedStartJctIndex(NumSolverLegObjs)
                        NumLegsBeingChecked = 0

                        ii_GotData = 0 : gPressureLeftLoops = 0

                        CheckForBoundaries(gConstantPressureNodeIndex, gj3, ii_GotData, gPressureLeftLoops)
                        ' This counts branches holding at least one boundary, not boundaries. A
                        ' branch reaching two boundary junctions still adds 1.
                        If ii_GotData > 0 Then
                            gNumBoundaries += 1
                        End If

                        ' gIndex is reset for each loop leg, so gCurrPressUnboundedLoops counts
                        ' loop junctions that have at least one pressure-bounded branch, not the
                        ' branches themselves. PressureJctIndex keeps the last such junction.
                        If gPressureLeftLoops > 0 Then
                            If gIndex = 0 Then
                                gCurrPressUnboundedLoops += 1
                            End If
                            gIndex += 1
                            SolverLoopObj(L).PressureJctIndex = gConstantPressureNodeIndex
                        End If

CONTINUE_GJ:
                    Next gi3
                End With

NEXT_GI:
            Next gi

            ' Zero pressure-bounded junctions gives NoPressure. One gives SetPressure when exactly
            ' one branch had a boundary, and CalcPressure otherwise. Two gives NotIsolated. More
            ' than two leaves LoopType unassigned here.
            If gCurrPressUnboundedLoops = 0 Then
                SolverLoopObj(L).LoopType = CLoopObj.looptypeEnum.looptypeNoPressure
            ElseIf gCurrPressUnboundedLoops = 1 Then
                If (gNumBoundaries = 1) Then
                    SolverLoopObj(L).LoopType = CLoopObj.looptypeEnum.looptypeSetPressure
                Else
                    SolverLoopObj(L).LoopType = CLoopObj.looptypeEnum.looptypeCalcPressure
                End If
            ElseIf gCurrPressUnboundedLoops = 2 Then
                'only need to solve for this one by flow balance because it has two outlets
                SolverLoopObj(L).LoopType = CLoopObj.looptypeEnum.looptypeNotIsolated
            End If
        Next L


    End Sub

#End Region


End Module
