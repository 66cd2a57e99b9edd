' Gathers summary outputs for pumps, valves and heat exchangers into arrays indexed by object and
' time step, finds extremes over a step range, and decides whether check valves and relief valves
' cross their switching thresholds. The TimeRange routines fill a two-dimensional array by row
' (object) and column (time step), sampling every TransientControl.Frequency steps. GetMaxMin2D
' then scans such an array over the same steps and returns the largest and smallest values with
' their time text. The Single routines do the same for one object into a one-dimensional array.
' The state-change functions read the current pipe, junction and SolverLegObj results from shared
' module data and return True on a crossing, without changing ValveState themselves.
Option Compare Text
Option Strict Off
Option Explicit On

Partial Module SolveMod


	'arraysize equation by number of variables

    'Solver leg object

	Friend Sub GetMaxMin2D(ByRef TempArray2D(,) As Double, ByRef ObjType As COMPDATA.objtypesEnum, ByRef Index As Integer, Optional ByRef MaxVal As Double = 0.0#, Optional ByRef MinVal As Double = 0.0#, Optional ByRef MaxValTime As String = "", Optional ByRef MinValTime As String = "", Optional ByRef timeStepStart As Integer = -1, Optional ByRef TimeStepStop As Integer = -1)

		'script does not currently calculate max value when ABORTCommand is called

        Dim pipeTop As Integer
        ' Finds the largest and smallest values in TempArray2D over a range of time steps and
        ' returns each one with the time text of the step where it was first reached. With Index 0
        ' the scan covers every row of the chosen object type; with a positive Index it covers
        ' only that row. Only columns on the Frequency grid from timeStepStart are read. The
        ' TimeRange routines fill exactly those columns when they are given the same start and
        ' stop.
        Dim pipeBottom As Integer
        Dim i As Integer
		Dim tCount As Integer

        ' -1 means "from the first step". Because the parameter is ByRef, a caller's variable
        ' passed here is overwritten with the resolved value.
        If (timeStepStart = -1) Then
            timeStepStart = 0
        End If

        ' -1 means "through the last step", which comes from TransientControl.TotalTimeSteps. The
        ' caller's variable is rewritten here too.
        If (TimeStepStop = -1) Then
            TimeStepStop = COMPDATA.TransientControl.TotalTimeSteps
        End If

        ' A stop before the start is raised to the start, so at least the start step is scanned.
        ' For example, start 40 and stop 10 give a one-step range at 40.
        If (TimeStepStop < timeStepStart) Then
            TimeStepStop = timeStepStart
        End If

        ' A positive Index narrows both row bounds to that one row.
        If (Index > 0) Then
            pipeBottom = Index
            pipeTop = Index
        Else
            ' With Index 0 the row count comes from the object type. Pipe and junction counts come
            ' from GlobalMod, and the summary types use NumberOfComponentTypes slots 2, 17, 8 and
            ' 15. For any other type both bounds stay 0, so only row 0 is scanned.
            Select Case ObjType
                Case COMPDATA.objtypesEnum.objtypePipe
                    pipeBottom = 1
                    pipeTop = GlobalMod.MaxPipeIndex
                Case COMPDATA.objtypesEnum.objtypeJct
                    pipeBottom = 1
                    pipeTop = GlobalMod.MaxJctIndex
                Case COMPDATA.objtypesEnum.objtypeTankSummary
                    pipeBottom = 1
                    pipeTop = COMPDATA.NumberOfComponentTypes(2)
                Case COMPDATA.objtypesEnum.objtypePumpSummary
                    pipeBottom = 1
                    pipeTop = COMPDATA.NumberOfComponentTypes(17)
                Case COMPDATA.objtypesEnum.objtypeValveSummary
                    pipeBottom = 1
                    pipeTop = COMPDATA.NumberOfComponentTypes(8)
                Case COMPDATA.objtypesEnum.objtypeHexSummary
                    pipeBottom = 1
                    pipeTop = COMPDATA.NumberOfComponentTypes(15)
            End Select
        End If

        ' Seeds both extremes with the first row at the start step. A one-value range therefore
        ' returns that value as both max and min. The later tests are strict, so a tie keeps the
        ' earlier step's time text.
        MaxVal = TempArray2D(pipeBottom, timeStepStart)
		MinVal = TempArray2D(pipeBottom, timeStepStart)

        ' Both time strings start as the start step's text. They change only when a strictly
        ' larger or smaller value is found.
        MaxValTime = GlobalMod.FORMOutput.CurrentTimeText(timeStepStart, False)
        MinValTime = MaxValTime

        'command aborted cases = TotalTimeSteps<TimeStepStop

        For tCount = timeStepStart To TimeStepStop Step COMPDATA.TransientControl.Frequency
            ' Steps advance by TransientControl.Frequency from the start. Start 0, stop 100 and
            ' Frequency 25 visit 0, 25, 50, 75 and 100; with stop 90 the last visited step is 75.
            ' Example: one row holding 3 at step 0 and 7 at step 25 ends with MaxVal 7 and step
            ' 25's text, and MinVal 3 and step 0's text.
            If (Index = 0) Then
                ' Every row from pipeBottom to pipeTop is compared at this step. The result is the
                ' extreme across all objects, not one per object.
                For i = pipeBottom To pipeTop
                    If (TempArray2D(i, tCount) > MaxVal) Then
                        MaxVal = TempArray2D(i, tCount)
                        MaxValTime = GlobalMod.FORMOutput.CurrentTimeText(tCount, False)
                    End If
                    If (TempArray2D(i, tCount) < MinVal) Then
                        MinVal = TempArray2D(i, tCount)
                        MinValTime = GlobalMod.FORMOutput.CurrentTimeText(tCount, False)
                    End If
                Next
            Else
                If (TempArray2D(Index, tCount) > MaxVal) Then
                    MaxVal = TempArray2D(Index, tCount)
                    MaxValTime = GlobalMod.FORMOutput.CurrentTimeText(tCount, False)
                End If
                If (TempArray2D(Index, tCount) < MinVal) Then
                    MinVal = TempArray2D(Index, tCount)
                    MinValTime = GlobalMod.FORMOutput.CurrentTimeText(tCount, False)
                End If
            End If
        Next

	End Sub

	Private Sub dbgPrintEqns()

		Dim i As Integer
        For i = 1 To NEQNS
        Next i

	End Sub

	''' <summary>
	''' Builds a rows-by-steps table of one pump summary output. It calls GetPumpSumOutputVars once
	''' per sampled step and copies the requested slots of its output into column tCount. With Index
	''' 0, slots 1 to NumDataObjs are copied; otherwise only slot Index is. The start and stop
	''' defaults and clamping match GetMaxMin2D, so both routines can be called with the same range.
	''' </summary>
	Private Sub GetPumpSumOutputVarsTimeRange(ByRef NumDataObjs As Integer, ByRef RowPumpIndex() As Integer, ByRef TempArray2D(,) As Double, ByRef OutType As GlobalMod.pumpsumOutputEnum, ByRef Units As String, ByRef Index As Integer, ByRef ViscDataExist As Boolean, Optional ByRef ConvertUnits As Boolean = True, Optional ByRef timeStepStart As Integer = -1, Optional ByRef TimeStepStop As Integer = -1)

        Dim i As Integer
        Dim tCount As Integer
        Dim TempOutputData() As Double

        'Note: only pump sumOutputTypes Q,dP,speed,speedratio,hdn,hdr1,HDR2,eff,BEP can be transient...OK to be called over time range

        If (timeStepStart = -1) Then
            timeStepStart = 0
        End If

        If (TimeStepStop = -1) Then
            TimeStepStop = COMPDATA.TransientControl.TotalTimeSteps
        End If

        If (TimeStepStop < timeStepStart) Then
            TimeStepStop = timeStepStart
        End If

        ' ReDim without Preserve discards whatever TempArray2D held and zero-fills it. As a
        ' result, columns before timeStepStart and between Frequency steps read as 0. The second
        ' bound is TimeStepStop, so columns 0 to TimeStepStop all exist. With Index 3 the array
        ' still has rows 0 to 3, but only row 3 is written.
        If (Index = 0) Then
            ReDim TempOutputData(NumDataObjs)
            ReDim TempArray2D(NumDataObjs, TimeStepStop)
        Else
            ReDim TempOutputData(Index)
            ReDim TempArray2D(Index, TimeStepStop)
        End If


        ' Same Frequency stepping as GetMaxMin2D, so the columns written here are the ones it
        ' later reads.
        For tCount = timeStepStart To TimeStepStop Step COMPDATA.TransientControl.Frequency
            ' Passes tCount as the step and False as the last argument, where the single-pump
            ' routine passes True. TempOutputData is reused for every step, so it must be copied
            ' out before the next call.
            Call GetPumpSumOutputVars(NumDataObjs, RowPumpIndex, TempOutputData, OutType, Units, Index, ViscDataExist, ConvertUnits, tCount, False)
            ' Only the slots asked for are copied: all of 1 to NumDataObjs, or just slot Index.
            If (Index = 0) Then
                For i = 1 To NumDataObjs
                    TempArray2D(i, tCount) = TempOutputData(i)
                Next
            Else
                TempArray2D(Index, tCount) = TempOutputData(Index)
            End If
        Next tCount

	End Sub


    ''' <summary>
    ''' Returns one pump's summary output at every sampled step as a one-dimensional array indexed
    ''' by time step. It presents the pump to GetPumpSumOutputVars as a one-row table. NumTimeSteps
    ''' is set to TotalTimeSteps so the caller knows the array's upper bound.
    ''' </summary>
    Friend Sub GetPumpOutputVarsTimeRangeSinglePump(ByRef ValuesOverTime() As Double, ByRef NumTimeSteps As Integer, ByRef OutType As Integer, ByRef Units As String, ByRef ObjIndex As Integer, Optional ByRef ConvertUnits As Boolean = True, Optional ByRef ViscDataExist As Boolean = False)
        Dim i As Integer
        Dim RowIndex() As Integer, TempOutputData() As Double

        ' Sized to the junction count, though only slot 1 is read back after each call.
        ReDim TempOutputData(GlobalMod.MaxJctIndex)
        NumTimeSteps = COMPDATA.TransientControl.TotalTimeSteps
        ' ReDim zero-fills the array, so steps skipped when Frequency is greater than 1 hold 0.
        ReDim ValuesOverTime(NumTimeSteps)
        'row index only corresponds to pipe object (not object type)
        ReDim RowIndex(1)
        ' Row 1 of the one-row index table carries ObjIndex. The call is made with count 1 and
        ' index 1, and its result is read from TempOutputData(1).
        RowIndex(1) = ObjIndex
        ' Example: TotalTimeSteps 5 and Frequency 2 fill entries 0, 2 and 4, while entries 1, 3
        ' and 5 stay 0.
        For i = 0 To NumTimeSteps Step COMPDATA.TransientControl.Frequency
            'Note: PumpSumOutputVars only takes pump object row index (not object type)
            GetPumpSumOutputVars(1, RowIndex, TempOutputData, OutType, Units, 1, ViscDataExist, ConvertUnits, i, True)
            ValuesOverTime(i) = TempOutputData(1)

        Next

    End Sub

	''' <summary>
	''' Valve counterpart of the pump time-range table builder. It uses the same range defaults and
	''' the same array sizing and zero-fill, with one GetValveSumOutputVars call per sampled step
	''' and False as that call's last argument. Unlike the pump version it takes no ViscDataExist
	''' argument.
	''' </summary>
	Private Sub GetValveSumOutputVarsTimeRange(ByRef NumDataObjs As Integer, ByRef RowValveIndex() As Integer, ByRef TempArray2D(,) As Double, ByRef OutType As Integer, ByRef Units As String, ByRef Index As Integer, Optional ByRef ConvertUnits As Boolean = True, Optional ByRef timeStepStart As Integer = -1, Optional ByRef TimeStepStop As Integer = -1)

        Dim i As Integer
        Dim tCount As Integer
        Dim TempOutputData() As Double

        'Note: only valve sumOutputTypes Q,dP_closed,dp_open,flowarea,pos,valveK can be transient...OK to be called over time range

        If (timeStepStart = -1) Then
            timeStepStart = 0
        End If

        If (TimeStepStop = -1) Then
            TimeStepStop = COMPDATA.TransientControl.TotalTimeSteps
        End If

        If (TimeStepStop < timeStepStart) Then
            TimeStepStop = timeStepStart
        End If

        ' Rows run 0 to NumDataObjs for all valves, or 0 to Index for one. Any earlier contents of
        ' TempArray2D are discarded.
        If (Index = 0) Then
            ReDim TempOutputData(NumDataObjs)
            ReDim TempArray2D(NumDataObjs, TimeStepStop)
        Else
            ReDim TempOutputData(Index)
            ReDim TempArray2D(Index, TimeStepStop)
        End If

        ' Unsampled columns remain 0 from the ReDim above.
        For tCount = timeStepStart To TimeStepStop Step COMPDATA.TransientControl.Frequency
            Call GetValveSumOutputVars(NumDataObjs, RowValveIndex, TempOutputData, OutType, Units, Index, ConvertUnits, tCount, False)
            If (Index = 0) Then
                For i = 1 To NumDataObjs
                    TempArray2D(i, tCount) = TempOutputData(i)
                Next
            Else
                TempArray2D(Index, tCount) = TempOutputData(Index)
            End If
        Next tCount

	End Sub

    ''' <summary>
    ''' Builds one valve's output per time step the same way as the single-pump routine. It uses a
    ''' one-row index table holding ObjIndex, count 1, index 1, and True as the last argument.
    ''' </summary>
    Friend Sub GetValveOutputVarsTimeRangeSingleValve(ByRef ValuesOverTime() As Double, ByRef NumTimeSteps As Integer, ByRef OutType As Integer, ByRef Units As String, ByRef ObjIndex As Integer, Optional ByRef ConvertUnits As Boolean = True)
        Dim i As Integer
        Dim RowIndex() As Integer, TempOutputData() As Double

        ReDim TempOutputData(GlobalMod.MaxJctIndex)
        NumTimeSteps = COMPDATA.TransientControl.TotalTimeSteps
        ReDim ValuesOverTime(NumTimeSteps)
        'row index only corresponds to pipe object (not object type)
        ReDim RowIndex(1)
        RowIndex(1) = ObjIndex
        ' Only every Frequency-th step is filled; the rest of ValuesOverTime stays 0 from the
        ' ReDim.
        For i = 0 To NumTimeSteps Step COMPDATA.TransientControl.Frequency
            GetValveSumOutputVars(1, RowIndex, TempOutputData, OutType, Units, 1, ConvertUnits, i, True)
            ValuesOverTime(i) = TempOutputData(1)
        Next

    End Sub

	''' <summary>
	''' Heat exchanger counterpart of the pump and valve table builders, calling GetHexSumOutputVars
	''' once per sampled step.
	''' </summary>
	Private Sub GetHexSumOutputVarsTimeRange(ByRef NumDataObjs As Integer, ByRef RowHexIndex() As Integer, ByRef TempArray2D(,) As Double, ByRef OutType As Integer, ByRef Units As String, ByRef Index As Integer, Optional ByRef ConvertUnits As Boolean = True, Optional ByRef timeStepStart As Integer = -1, Optional ByRef TimeStepStop As Integer = -1)

        Dim i As Integer
        Dim tCount As Integer
        Dim TempOutputData() As Double

        If (timeStepStart = -1) Then
            timeStepStart = 0
        End If

        If (TimeStepStop = -1) Then
            TimeStepStop = COMPDATA.TransientControl.TotalTimeSteps
        End If

        If (TimeStepStop < timeStepStart) Then
            TimeStepStop = timeStepStart
        End If

        ' As in the other builders, this ReDim discards earlier data. GetMaxMin2D with
        ' objtypeHexSummary and Index 0 scans rows 1 to NumberOfComponentTypes(15), so NumDataObjs
        ' must be at least that count for the later scan to stay in range.
        If (Index = 0) Then
            ReDim TempOutputData(NumDataObjs)
            ReDim TempArray2D(NumDataObjs, TimeStepStop)
        Else
            ReDim TempOutputData(Index)
            ReDim TempArray2D(Index, TimeStepStop)
        End If

        For tCount = timeStepStart To TimeStepStop Step COMPDATA.TransientControl.Frequency
            Call GetHexSumOutputVars(NumDataObjs, RowHexIndex, TempOutputData, OutType, Units, Index, ConvertUnits, tCount, False)
            If (Index = 0) Then
                For i = 1 To NumDataObjs
                    TempArray2D(i, tCount) = TempOutputData(i)
                Next
            Else
                TempArray2D(Index, tCount) = TempOutputData(Index)
            End If
        Next tCount

	End Sub

    ''' <summary>
    ''' Builds one heat exchanger's output over time, using a one-row index table like the single
    ''' pump and valve routines.
    ''' </summary>
    Friend Sub GetHexOutputVarsTimeRangeSingleHex(ByRef ValuesOverTime() As Double, ByRef NumTimeSteps As Integer, ByRef OutType As Integer, ByRef Units As String, ByRef ObjIndex As Integer, Optional ByRef ConvertUnits As Boolean = True)
        Dim i As Integer
        Dim RowIndex() As Integer, TempOutputData() As Double

        ReDim TempOutputData(GlobalMod.MaxJctIndex)
        NumTimeSteps = COMPDATA.TransientControl.TotalTimeSteps
        ReDim ValuesOverTime(NumTimeSteps)
        'row index only corresponds to pipe object (not object type)
        ReDim RowIndex(1)
        RowIndex(1) = ObjIndex
        ' NumTimeSteps was just set from TotalTimeSteps, so the loop covers the whole run on the
        ' Frequency grid.
        For i = 0 To NumTimeSteps Step COMPDATA.TransientControl.Frequency
            GetHexSumOutputVars(1, RowIndex, TempOutputData, OutType, Units, 1, ConvertUnits, i, True)
            ValuesOverTime(i) = TempOutputData(1)
        Next

    End Sub

	''' <summary>
	''' Decides whether a check valve junction should change state, returning True for a change and
	''' False otherwise, including for junctions that are not check valves. A closed valve is tested
	''' against its inertia model and the leg flow. An open valve is tested only in transient XTS
	''' analysis, against a pressure difference across it. The function stores CloseFlowrateSolver
	''' on the valve but never assigns ValveState.
	''' </summary>
	Private Function CheckValveStateChange(ByRef JctIndex As Integer) As Boolean

		'return TRUE if state change has occurred

        Dim UpstreamPresLast As Single, UpstreamPresNow As Single
        Dim PresDiffLast As Single
        Dim PipeIndex As Integer
        Dim LegIndex As Integer
        Dim DensityCheck As Double


		CheckValveStateChange = False

		'Jct valve
        If (GlobalMod.JctObj(JctIndex).JctType <> COMPDATA.jctTypeEnum.jctcheckvalve) Then Exit Function

        ' The solver leg containing the junction supplies FlowLeg for the closed-state tests.
        ' Those flow tests are skipped when the leg index is 0.
        LegIndex = GlobalMod.JctObj(JctIndex).JctInWhichLeg

        With GlobalMod.JctObj(JctIndex).JCheckValve
            Select Case .ValveState
                ' While closed, the closing threshold is recomputed on each call as CloseVelocity
                ' converted to ft/s, times the DensityStaticInPipe value for pipe PipeIndex(2) at
                ' the leg's absolute flow, times that pipe's solver-reduced area. The result is
                ' stored in CloseFlowrateSolver. For example, 2 ft/s times 62.4 times 0.5 gives
                ' 62.4.
                Case COMPDATA.valveStateEnum.ccvClosed

                    'check for state change
                    'get preceding velocity from solver leg object

                    'UPGRADE_WARNING: Couldn't resolve default property of object GlobalMod.JctObj().PipeIndex. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    PipeIndex = GlobalMod.JctObj(JctIndex).PipeIndex(2)
                    'UPGRADE_WARNING: Couldn't resolve default property of object SolverLegObj(LegIndex). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    'UPGRADE_WARNING: Couldn't resolve default property of object SolverLegObj(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    DensityCheck = DensityStaticInPipe(PipeIndex, 1, System.Math.Abs(SolverLegObj(LegIndex).FlowLeg))
                    'UPGRADE_WARNING: Couldn't resolve default property of object GlobalMod.PipeObj(PipeIndex). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    .CloseFlowrateSolver = CSng(.CloseVelocity * Convert_to_FPS(.CloseVelocityUnits) * DensityCheck * GlobalMod.PipeObj(PipeIndex).Area(GlobalMod.diaChangeEnum.diaSolverReduced))

                    ' Branches are tried in order and the first match decides. An always-closed
                    ' special condition returns False whatever the flows. The swing and
                    ' translating models return True when their closed-on-torque or
                    ' closed-on-force flag is set. Any other inertia model uses the flow threshold
                    ' in the last branch.
                    If (GlobalMod.JctObj(JctIndex).SpecialCondition = COMPDATA.JctSpecialCondEnum.cvAlwaysClosed) Then
                        'leave closed - even if conditions suggest it should be open

                    ElseIf (GlobalMod.JctObj(JctIndex).JCheckValve.ValveInertiaModel = CJctCheckValve.checkvalveInertiaType.SwingCheck) Then
                        'zero inertia, plate type or swing type
                        'swing check valve rotation

                        If GlobalMod.JctObj(JctIndex).JCheckValve.SwingCheckValveClosedOnTorque Then
                            CheckValveStateChange = True
                        ElseIf LegIndex > 0 Then
                            'note this is the flow condition
                            If SolverLegObj(LegIndex).FlowLeg <= 0.0# Then
                                ' For the swing model without the torque flag, a leg flow of zero
                                ' or below also returns True. For example, FlowLeg -0.2 gives True
                                ' and 0.1 gives False.
                                CheckValveStateChange = True
                            End If
                        End If
                    ElseIf (GlobalMod.JctObj(JctIndex).JCheckValve.ValveInertiaModel = CJctCheckValve.checkvalveInertiaType.TranslatingDisk) Then

                        'translating ball or disk
                        'leave closed - let translating disk model determine whether valve opens.

                        If GlobalMod.JctObj(JctIndex).JCheckValve.TransCheckValveClosedOnForce Then
                            CheckValveStateChange = True
                        ElseIf LegIndex > 0 Then
                            'note this is the flow condition
                            If SolverLegObj(LegIndex).FlowLeg <= 0.0# Then
                                ' Same flow test as the swing model, applied when the force flag
                                ' is not set.
                                CheckValveStateChange = True
                            End If
                        End If

                    ElseIf LegIndex <> 0 Then
                        '.UpstreamLegIndex stores the leg that has the inertia

                        'bug 6.1.27 - this code fails to open valve if attached pipe is not flowing
                        'upstream leg flow <0 guarantees that pipe(s) leading up to valve are not flowing into the pump
                        'the upstream branch delivers at rate lower than the critical rate.
                        If (SolverLegObj(LegIndex).FlowLeg * SolverLegObj(LegIndex).GetPipeDirectionSign(GlobalMod.JctObj(JctIndex).PipeIndex(1)) <= .CloseFlowrateSolver And SolverLegObj(LegIndex).LegType < COMPDATA.Leg_Type.LegTypeDeadend) And GlobalMod.JctObj(JctIndex).SpecialConditionSolver = 0 Then

                            ' The leg flow is multiplied by the direction sign of pipe
                            ' PipeIndex(1) before the comparison. For example, flow -3 with sign
                            ' -1 gives 3, which is at or below a threshold of 5 and returns True.
                            ' This holds only if the leg type is below LegTypeDeadend and no
                            ' solver special condition is set.
                            CheckValveStateChange = True

                        End If
                    End If


                ' For an open valve the test is a pressure rise. Outside transient XTS analysis
                ' the function returns False at once.
                Case COMPDATA.valveStateEnum.ccvOpen

                    'check for state change
                    If (GlobalMod.FORMMDI.AnalysisType <> GlobalMod.analysisTypeEnum.analysisTypeTransientXTS) Then
                        Exit Function
                    End If

                    'bug 6.1.27 - if downstream pipe is in a leg with preceding inertia downstream pipe's state must be used
                    'UPGRADE_WARNING: Couldn't resolve default property of object GlobalMod.PipeObj().OutputPressureStag. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    UpstreamPresNow = CSng(GlobalMod.PipeObj(GlobalMod.JctObj(JctIndex).PipeIndex(1)).OutputPressureStag(2))
                    'UPGRADE_WARNING: Couldn't resolve default property of object GlobalMod.PipeObj().OutputPressureStag. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    UpstreamPresLast = CSng(GlobalMod.PipeObj(GlobalMod.JctObj(JctIndex).PipeIndex(2)).OutputPressureStag(1))
                    ' Difference between stagnation pressure at end 2 of pipe PipeIndex(1) and at
                    ' end 1 of pipe PipeIndex(2). For example, 120 - 100 = 20 returns True when
                    ' DeltaPressureSolver is 15 and no solver special condition is set. An exactly
                    ' equal difference does not count, because the test is strict.
                    PresDiffLast = UpstreamPresNow - UpstreamPresLast
                    If (PresDiffLast > .DeltaPressureSolver) And (GlobalMod.JctObj(JctIndex).SpecialConditionSolver = 0) Then

                        CheckValveStateChange = True

                    End If


            End Select

        End With

	End Function
	''' <summary>
	''' Decides whether a relief valve junction crosses a crack or blowdown threshold, returning
	''' True when it does and False otherwise, including for junctions that are not relief valves.
	''' Balanced valves compare one sensed pressure with PrCrack, PrCrackLow and PrBlowdown.
	''' Unbalanced valves compare a pressure difference with PrCrackDiff and PrBlowdownDiff. On a
	''' crossing with a pressure-type crack setting, TempPres receives the triggering value in the
	''' user's units; otherwise it is left as passed. ValveState is read but never assigned here.
	''' </summary>
	Private Function ReliefValveStateChange(ByRef JctIndex As Integer, Optional ByRef TempPres As Single = 0.0#) As Boolean

		'return TRUE if state change has occurred

        Dim JctPresDiff As Single
        Dim UpPipePres As Single

        Dim upstreamPipeIndex, PipeIndex As Integer

		ReliefValveStateChange = False

		'Jct valve
        If (GlobalMod.JctObj(JctIndex).JctType <> COMPDATA.jctTypeEnum.jctReliefValve) Then Exit Function

        With GlobalMod.JctObj(JctIndex).JReliefValve
            ' A closed valve with the operator-selected closing type never reports a change, so it
            ' cannot crack open through this function.
            If (.ValveState = COMPDATA.valveStateEnum.ccvClosed) Then
                If (.ClosingType = COMPDATA.valveClosingTypeENUM.cvctOperatorSelected) Then
                    'cannot open relief valve with operator selected closing type
                    Exit Function
                End If
            End If

            ' Balanced valves act on a single pressure. The ElseIf further down handles unbalanced
            ' valves with a difference.
            If (.Balanced = True) Then

                PipeIndex = GlobalMod.JctObj(JctIndex).PipeIndex(1)
                'UPGRADE_WARNING: Couldn't resolve default property of object GlobalMod.PipeObj().OutputPressureStatic. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                If (.UseRemoteSensing = True) Then
                    ' Remote sensing reads static pressure from the pipe found by tag
                    ' RemotePipeNumber, at location RemoteLocationType, instead of from the
                    ' valve's own pipe.
                    UpPipePres = CSng(GlobalMod.PipeObj(WORKMOD.PipeIndexFromTag(.RemotePipeNumber)).OutputPressureStatic(.RemoteLocationType))

                Else
                    ' Without remote sensing, the pressure comes from end 2 of pipe PipeIndex(1):
                    ' static for the plug type, stagnation for the exit and radial types. Any
                    ' other ValveType leaves UpPipePres at 0.
                    Select Case .ValveType

                        Case COMPDATA.valveTypeEnum.cvtEnterExitPlug
                            'UPGRADE_WARNING: Couldn't resolve default property of object GlobalMod.PipeObj().OutputPressureStatic. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                            UpPipePres = CSng(GlobalMod.PipeObj(PipeIndex).OutputPressureStatic(2))
                        Case COMPDATA.valveTypeEnum.cvtEnterExitExit, COMPDATA.valveTypeEnum.cvtExitRadial
                            'UPGRADE_WARNING: Couldn't resolve default property of object GlobalMod.PipeObj().OutputPressureStag. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                            UpPipePres = CSng(GlobalMod.PipeObj(PipeIndex).OutputPressureStag(2))
                    End Select
                End If

                ' Opening is tested only while ValveState is cReliefValveClosed. It triggers on
                ' high pressure at or above PrCrack or, with surge anticipation, low pressure at
                ' or below PrCrackLow. Example with PrCrack 150 and PrCrackLow 20: 155 opens on
                ' high, 15 opens on low when UseSurgeAnticipation is set, and 100 gives no change.
                If (((UpPipePres >= .PrCrack) Or (.UseSurgeAnticipation And UpPipePres <= .PrCrackLow)) And (.ValveState = COMPDATA.valveStateEnum.cReliefValveClosed)) Then
                    ReliefValveStateChange = True

                    ' The low-pressure case takes priority, so a pressure meeting both limits is
                    ' recorded as opened on low pressure. In this branch the two flags are set as
                    ' a pair, one True and one False.
                    If (.UseSurgeAnticipation And (UpPipePres <= .PrCrackLow)) Then
                        .OpenedOnLowPressure = True
                        .OpenedOnHighPressure = False
                    Else
                        .OpenedOnLowPressure = False
                        .OpenedOnHighPressure = True
                    End If

                    ' TempPres is filled only for the pressure crack type. The value is treated as
                    ' psia and converted to the remote high setpoint units when remote sensing is
                    ' on, otherwise to the crack pressure units.
                    Select Case .CrackPressureType
                        Case COMPDATA.valveCrackBlowdownPressureTypeEnum.cvcbpPressure

                            If (.UseRemoteSensing = True) Then
                                TempPres = ConvertPressure(UpPipePres, "psia", .RemoteSetpointHighUnits, -1)
                            Else
                                TempPres = ConvertPressure(UpPipePres, "psia", .CrackPressureUnits, -1)
                            End If
                    End Select


                ElseIf ((UpPipePres < .PrBlowdown) And (.ValveState = COMPDATA.valveStateEnum.cReliefValveOpen) And (GlobalMod.JctObj(JctIndex).SpecialConditionSolver = 0)) Then
                    ' Closing: an open valve whose pressure falls strictly below PrBlowdown, with
                    ' no solver special condition, reports a change. TempPres then takes the
                    ' pressure in blowdown units. With PrBlowdown 130, a pressure of 129 closes
                    ' the valve and 130 does not.
                    ReliefValveStateChange = True
                    Select Case .CrackPressureType
                        Case COMPDATA.valveCrackBlowdownPressureTypeEnum.cvcbpPressure
                            TempPres = ConvertPressure(UpPipePres, "psia", .BlowdownPressureUnits, -1)
                    End Select

                End If
            ElseIf (.Balanced = False) Then

                'UPGRADE_WARNING: Couldn't resolve default property of object GlobalMod.JctObj().PipeIndex. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                PipeIndex = GlobalMod.JctObj(JctIndex).PipeIndex(1)
                ' Unbalanced valves use a pressure difference built according to ValveType. For
                ' any other type, JctPresDiff stays 0.
                Select Case .ValveType

                    ' Plug type: static pressure at end 2 of pipe PipeIndex(1) minus static
                    ' pressure at end 1 of pipe PipeIndex(2).
                    Case COMPDATA.valveTypeEnum.cvtEnterExitPlug
                        'UPGRADE_WARNING: Couldn't resolve default property of object GlobalMod.JctObj().PipeIndex. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                        upstreamPipeIndex = GlobalMod.JctObj(JctIndex).PipeIndex(2)
                        'UPGRADE_WARNING: Couldn't resolve default property of object GlobalMod.PipeObj().OutputPressureStatic. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                        'UPGRADE_WARNING: Couldn't resolve default property of object GlobalMod.PipeObj().OutputPressureStatic. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                        JctPresDiff = GlobalMod.PipeObj(PipeIndex).OutputPressureStatic(2) - GlobalMod.PipeObj(upstreamPipeIndex).OutputPressureStatic(1)

                    ' Exit type: stagnation pressure at end 2 of pipe PipeIndex(1) minus this
                    ' junction's P_Exit entry.
                    Case COMPDATA.valveTypeEnum.cvtEnterExitExit
                        'NOTE:  Saved on P_Exit Each Loop
                        'UPGRADE_WARNING: Couldn't resolve default property of object GlobalMod.PipeObj().OutputPressureStag. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                        JctPresDiff = GlobalMod.PipeObj(PipeIndex).OutputPressureStag(2) - P_Exit(JctIndex)

                    ' The radial type uses the junction's own stagnation pressure in place of a
                    ' pipe end.
                    Case COMPDATA.valveTypeEnum.cvtExitRadial
                        'NOTE:  Saved on P_Exit Each Loop
                        JctPresDiff = GlobalMod.JctObj(JctIndex).OutputPressureStag - P_Exit(JctIndex)

                End Select

                ' Cracks on a difference at or above PrCrackDiff while closed. For example,
                ' PrCrackDiff 50 and a difference of 55 return True, and for the pressure type
                ' TempPres becomes 55 converted from psid to the crack units.
                If (JctPresDiff >= .PrCrackDiff) And (.ValveState = COMPDATA.valveStateEnum.cReliefValveClosed) Then
                    ReliefValveStateChange = True
                    Select Case .CrackPressureType
                        Case COMPDATA.valveCrackBlowdownPressureTypeEnum.cvcbpPressure
                            TempPres = ConvertPressure(JctPresDiff, "psid", .CrackPressureUnits, -1)
                    End Select
                    '''BUGFIX Bug200350 BLOWDOWN
                    'Taking .ValveState = BlowDown out - so valve no longer re-opens
                ElseIf (JctPresDiff < .PrBlowdownDiff) And (.ValveState = COMPDATA.valveStateEnum.cReliefValveOpen) And (GlobalMod.JctObj(JctIndex).SpecialConditionSolver = 0) Then
                    'BUG 6.1.9 BLOWDOWN END

                    ReliefValveStateChange = True
                    ' Blowdown mirrors the crack step: strictly below PrBlowdownDiff while open,
                    ' with no special condition, converted to blowdown units. Because the tests
                    ' are chained with ElseIf, one call reports at most one transition.
                    Select Case .CrackPressureType
                        Case COMPDATA.valveCrackBlowdownPressureTypeEnum.cvcbpPressure
                            TempPres = ConvertPressure(JctPresDiff, "psid", .BlowdownPressureUnits, -1)
                    End Select

                End If

            End If
        End With


    End Function

    ''' <summary>
    ''' Relief valve threshold check whose only effects are on TempPres and the OpenedOn flags. Its
    ''' return value is never assigned, so it returns False. After the early exits, TempPres is
    ''' overwritten with a sensed pressure, so any value passed in is lost. Each ValveType then
    ''' applies a balanced or unbalanced test. On a crossing with a pressure-type crack setting,
    ''' TempPres is replaced by the converted triggering value; with no crossing it keeps the raw
    ''' sensed pressure.
    ''' </summary>
    Private Function ReliefValveStateChange_DEAD(ByRef JctIndex As Integer, Optional ByRef TempPres As Single = 0.0#) As Boolean

        'return TRUE if state change has occurred

        Dim JctPresDiff As Single
        Dim DeltaP As Single

        Dim UpstreamPipeIndex, PipeIndex As Integer

        'Jct valve
        If (GlobalMod.JctObj(JctIndex).JctType <> COMPDATA.jctTypeEnum.jctReliefValve) Then Exit Function

        With GlobalMod.JctObj(JctIndex).JReliefValve
            If (.ValveState = COMPDATA.valveStateEnum.ccvClosed) Then
                If (.ClosingType = COMPDATA.valveClosingTypeENUM.cvctOperatorSelected) Then
                    'cannot open relief valve with operator selected closing type
                    Exit Function
                End If
            End If
        End With


        ' Sensed pressure: remote static pressure found by tag, or otherwise stagnation pressure
        ' at whichever end of pipe PipeIndex(1) touches this junction.
        If GlobalMod.JctObj(JctIndex).JReliefValve.UseRemoteSensing Then
            With GlobalMod.JctObj(JctIndex).JReliefValve
                TempPres = GlobalMod.PipeObj(WORKMOD.PipeIndexFromTag(.RemotePipeNumber)).OutputPressureStatic(.RemoteLocationType)
            End With
        Else
            'UPGRADE_WARNING: Couldn't resolve default property of object GlobalMod.JctObj().PipeIndex. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            PipeIndex = GlobalMod.JctObj(JctIndex).PipeIndex(1)
            With GlobalMod.PipeObj(PipeIndex)
                ' If this junction is the pipe's DownstreamJctIndex, end 2 is read; in every other
                ' case end 1 is read.
                If (.DownstreamJctIndex = JctIndex) Then
                    'jct index to pipe upstream end otherwise use jct input pres
                    'UPGRADE_WARNING: Couldn't resolve default property of object GlobalMod.PipeObj().OutputPressureStag. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    TempPres = GlobalMod.PipeObj(PipeIndex).OutputPressureStag(2)
                Else
                    'UPGRADE_WARNING: Couldn't resolve default property of object GlobalMod.PipeObj().OutputPressureStag. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    TempPres = GlobalMod.PipeObj(PipeIndex).OutputPressureStag(1)
                End If
            End With
        End If

        With GlobalMod.JctObj(JctIndex).JReliefValve

            ' Each ValveType branch then splits on Balanced. The exit and radial branches reuse
            ' the TempPres just sensed, while the plug branch reads its pressures afresh.
            Select Case .ValveType
                Case COMPDATA.valveTypeEnum.cvtEnterExitPlug
                    ' Unbalanced plug uses the same static difference as ReliefValveStateChange,
                    ' with an at-or-above test for cracking.
                    If (.Balanced = False) Then
                        PipeIndex = GlobalMod.JctObj(JctIndex).PipeIndex(1)
                        UpstreamPipeIndex = GlobalMod.JctObj(JctIndex).PipeIndex(2)
                        'UPGRADE_WARNING: Couldn't resolve default property of object GlobalMod.PipeObj().OutputPressureStatic. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                        'UPGRADE_WARNING: Couldn't resolve default property of object GlobalMod.PipeObj().OutputPressureStatic. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                        JctPresDiff = GlobalMod.PipeObj(PipeIndex).OutputPressureStatic(2) - GlobalMod.PipeObj(UpstreamPipeIndex).OutputPressureStatic(1)

                        If (JctPresDiff >= .PrCrackDiff) And (.ValveState = COMPDATA.valveStateEnum.cReliefValveClosed) Then
                            Select Case .CrackPressureType
                                Case COMPDATA.valveCrackBlowdownPressureTypeEnum.cvcbpPressure
                                    TempPres = ConvertPressure(JctPresDiff, "psid", .CrackPressureUnits, -1)
                            End Select
                            '''BUGFIX Bug200350 BLOWDOWN
                            'Taking .ValveState = BlowDown out - so valve no longer re-opens
                        ElseIf (JctPresDiff < .PrBlowdownDiff) And (.ValveState = COMPDATA.valveStateEnum.cReliefValveOpen) And (GlobalMod.JctObj(JctIndex).SpecialConditionSolver = 0) Then
                            'BUG 6.1.9 BLOWDOWN END

                            Select Case .CrackPressureType
                                Case COMPDATA.valveCrackBlowdownPressureTypeEnum.cvcbpPressure
                                    TempPres = ConvertPressure(JctPresDiff, "psid", .BlowdownPressureUnits, -1)
                            End Select

                        End If
                    Else

                        'UPGRADE_WARNING: Couldn't resolve default property of object GlobalMod.JctObj().PipeIndex. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                        PipeIndex = GlobalMod.JctObj(JctIndex).PipeIndex(1)
                        ' Balanced plug reads static pressure rather than the stagnation value
                        ' already in TempPres. Only this branch sets the OpenedOnLowPressure and
                        ' OpenedOnHighPressure flags.
                        If (.UseRemoteSensing = True) Then
                            'remote sensing (GlobalMod.JctObj(JctIndex).JReliefValve.UseRemoteSensing)
                            'UPGRADE_WARNING: Couldn't resolve default property of object GlobalMod.PipeObj().OutputPressureStatic. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                            DeltaP = CSng(GlobalMod.PipeObj(WORKMOD.PipeIndexFromTag(.RemotePipeNumber)).OutputPressureStatic(.RemoteLocationType))
                        Else
                            'UPGRADE_WARNING: Couldn't resolve default property of object GlobalMod.PipeObj().OutputPressureStatic. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                            DeltaP = CSng(GlobalMod.PipeObj(PipeIndex).OutputPressureStatic(2))
                        End If

                        ' Same crack, surge and blowdown limits as the balanced path of
                        ' ReliefValveStateChange, with the low-pressure case taking priority.
                        If ((DeltaP >= .PrCrack) Or (.UseSurgeAnticipation And (DeltaP <= .PrCrackLow))) And (.ValveState = COMPDATA.valveStateEnum.cReliefValveClosed) Then
                            'add option for surge anticipation valve that closes on low pressure

                            If (.UseSurgeAnticipation And (DeltaP <= .PrCrackLow)) Then
                                'set for crack on Low press
                                .OpenedOnLowPressure = True
                                .OpenedOnHighPressure = False
                            Else
                                'set open on high press
                                .OpenedOnLowPressure = False
                                .OpenedOnHighPressure = True
                            End If


                            Select Case .CrackPressureType
                                Case COMPDATA.valveCrackBlowdownPressureTypeEnum.cvcbpPressure
                                    If (.UseRemoteSensing = True) Then
                                        TempPres = ConvertPressure(DeltaP, "psia", .RemoteSetpointHighUnits, -1)
                                    Else
                                        TempPres = ConvertPressure(DeltaP, "psia", .CrackPressureUnits, -1)
                                    End If
                            End Select


                        ElseIf ((DeltaP < .PrBlowdown) And (.ValveState = COMPDATA.valveStateEnum.cReliefValveOpen) And (GlobalMod.JctObj(JctIndex).SpecialConditionSolver = 0)) Then
                            Select Case .CrackPressureType
                                Case COMPDATA.valveCrackBlowdownPressureTypeEnum.cvcbpPressure
                                    TempPres = ConvertPressure(DeltaP, "psia", .BlowdownPressureUnits, -1)
                            End Select

                        End If
                    End If
                Case COMPDATA.valveTypeEnum.cvtEnterExitExit
                    If (.Balanced = False) Then

                        ' Exit, unbalanced: sensed pressure minus P_Exit for this junction.
                        JctPresDiff = TempPres - P_Exit(JctIndex)
                        ' The crack test here is strict, so a difference exactly equal to
                        ' PrCrackDiff does not crack. ReliefValveStateChange uses an at-or-above
                        ' test instead.
                        If (JctPresDiff > .PrCrackDiff) And (.ValveState = COMPDATA.valveStateEnum.cReliefValveClosed) Then
                            Select Case .CrackPressureType
                                Case COMPDATA.valveCrackBlowdownPressureTypeEnum.cvcbpPressure
                                    TempPres = ConvertPressure(JctPresDiff, "psid", .CrackPressureUnits, -1)
                            End Select
                            '''BUGFIX Bug200350 BLOWDOWN
                            'Taking .ValveState = BlowDown out - so valve no longer re-opens
                        ElseIf (JctPresDiff < .PrBlowdownDiff) And (.ValveState = COMPDATA.valveStateEnum.cReliefValveOpen) And (GlobalMod.JctObj(JctIndex).SpecialConditionSolver = 0) Then
                            'BUG 6.1.9 BLOWDOWN END
                            Select Case .CrackPressureType
                                Case COMPDATA.valveCrackBlowdownPressureTypeEnum.cvcbpPressure
                                    TempPres = ConvertPressure(JctPresDiff, "psid", .BlowdownPressureUnits, -1)
                            End Select

                        End If
                    Else

                        ' Balanced exit and radial use the sensed pressure directly, and unlike
                        ' the plug branch they leave the OpenedOn flags unchanged.
                        DeltaP = TempPres
                        If ((DeltaP >= .PrCrack) Or (.UseSurgeAnticipation And (DeltaP <= .PrCrackLow))) And (.ValveState = COMPDATA.valveStateEnum.cReliefValveClosed) Then

                            Select Case .CrackPressureType
                                Case COMPDATA.valveCrackBlowdownPressureTypeEnum.cvcbpPressure
                                    If (.UseRemoteSensing = True) Then
                                        TempPres = ConvertPressure(DeltaP, "psia", .RemoteSetpointHighUnits, -1)
                                    Else
                                        TempPres = ConvertPressure(DeltaP, "psia", .CrackPressureUnits, -1)
                                    End If
                            End Select

                        ElseIf ((DeltaP < .PrBlowdown) And (.ValveState = COMPDATA.valveStateEnum.cReliefValveOpen) And (GlobalMod.JctObj(JctIndex).SpecialConditionSolver = 0)) Then

                            Select Case .CrackPressureType
                                Case COMPDATA.valveCrackBlowdownPressureTypeEnum.cvcbpPressure
                                    TempPres = ConvertPressure(DeltaP, "psia", .BlowdownPressureUnits, -1)
                            End Select

                        End If
                    End If

                Case COMPDATA.valveTypeEnum.cvtExitRadial
                    If (.Balanced = False) Then

                        ' Radial, unbalanced: junction stagnation pressure minus P_Exit. The
                        ' TempPres sensed earlier plays no part in this difference.
                        JctPresDiff = GlobalMod.JctObj(JctIndex).OutputPressureStag - P_Exit(JctIndex)
                        'UPGRADE_WARNING: Couldn't resolve default property of object GlobalMod.JctObj().PipeIndex. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                        PipeIndex = GlobalMod.JctObj(JctIndex).PipeIndex(1)
                        ' Strict crack test, as in the exit branch.
                        If (JctPresDiff > .PrCrackDiff) And (.ValveState = COMPDATA.valveStateEnum.cReliefValveClosed) Then
                            Select Case .CrackPressureType
                                Case COMPDATA.valveCrackBlowdownPressureTypeEnum.cvcbpPressure
                                    TempPres = ConvertPressure(JctPresDiff, "psid", .CrackPressureUnits, -1)
                            End Select
                            '''BUGFIX Bug200350 BLOWDOWN
                            'Taking .ValveState = BlowDown out - so valve no longer re-opens
                        ElseIf (JctPresDiff < .PrBlowdownDiff) And (.ValveState = COMPDATA.valveStateEnum.cReliefValveOpen) And (GlobalMod.JctObj(JctIndex).SpecialConditionSolver = 0) Then
                            'BUG 6.1.9 BLOWDOWN END
                            Select Case .CrackPressureType
                                Case COMPDATA.valveCrackBlowdownPressureTypeEnum.cvcbpPressure
                                    TempPres = ConvertPressure(JctPresDiff, "psid", .BlowdownPressureUnits, -1)
                            End Select

                        End If
                    Else

                        DeltaP = TempPres
                        'UPGRADE_WARNING: Couldn't resolve default property of object GlobalMod.JctObj().PipeIndex. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                        PipeIndex = GlobalMod.JctObj(JctIndex).PipeIndex(1)
                        ' Same balanced limits as the exit branch, applied to the sensed pressure.
                        If ((DeltaP >= .PrCrack) Or (.UseSurgeAnticipation And (DeltaP <= .PrCrackLow))) And (.ValveState = COMPDATA.valveStateEnum.cReliefValveClosed) Then

                            Select Case .CrackPressureType
                                Case COMPDATA.valveCrackBlowdownPressureTypeEnum.cvcbpPressure
                                    If (.UseRemoteSensing = True) Then
                                        TempPres = ConvertPressure(DeltaP, "psia", .RemoteSetpointHighUnits, -1)
                                    Else
                                        TempPres = ConvertPressure(DeltaP, "psia", .CrackPressureUnits, -1)
                                    End If
                            End Select

                        ElseIf ((DeltaP < .PrBlowdown) And (.ValveState = COMPDATA.valveStateEnum.cReliefValveOpen) And (GlobalMod.JctObj(JctIndex).SpecialConditionSolver = 0)) Then

                            Select Case .CrackPressureType
                                Case COMPDATA.valveCrackBlowdownPressureTypeEnum.cvcbpPressure
                                    TempPres = ConvertPressure(DeltaP, "psia", .BlowdownPressureUnits, -1)
                            End Select

                        End If
                    End If


            End Select

        End With
    End Function

End Module
