Option Compare Text
Option Explicit On

Imports System.Windows.Forms
Imports System.Math

Partial Module SolveMod

    Friend Const pCon As Double = 0.0002158399718807119   'converts (psi-ft) to units of HP. (assumes flow stays in gpm).  Also known as the "HP Factor"

#Region "GetControlParameterValue"

    ''' <summary>
    ''' Returns SteadyValue unchanged when no curve applies. SteadyValue is treated as already being
    ''' in solver units, since it is returned or scaled as it stands.
    ''' </summary>
    Friend Function GetControlParameterValue(ByRef jct As Integer,
                     ByRef CurrentTime As Single,
                     ByRef SteadyValue As Single,
            Optional ByRef FlowType As Integer = -1,
            Optional ByRef PressureType As Integer = -1,
            Optional ByRef PressureTypeDiffential As Boolean = False,
            Optional ByRef ValveWithKData As Boolean = False,
            Optional ByRef AlwaysUseAbsolute As Boolean = False,
            Optional ByRef UseYCol As Integer = 1,
            Optional ByRef EventStartTimeOffset As Single = 0.0#) As Double

        'Provides new value of a Control parameter (e.g. pump speed, valve Cv, pressure or flow BC, or regulator pressure)
        'after determining any functional or event dependencies.
        'Returns value in SolverUnits (units used by the solver).
        'PressureType, if greater than -1, indicates the type of pressure parameter being checked, one of the BCPressureType...enum (i.e.
        '  elevation, pressure, delta-pressure, etc.).  if = -1 then the .Jct.. flags will be used instead.
        'If FlowType is greater than -1 then it is assumed that a flow type is being passed.  Otherwise, pressure is assumed.
        'ValveWithKData is TRUE if the given jct is a control valve with a .Jct.TransientParameter of 1
        'The present implementation of CntlParam transient data allows 2 possible "Y" values (proportional to the steady state value
        'or an absolute value).
        'Now allow multiple transient columns.

        Dim CalcValue As Double, ChangeOccurred As Boolean, Result As Double
        Dim TransientStillActive As Boolean, YValue As Single
        Dim YNow As Single

        TransientStillActive = False
        ChangeOccurred = False

        ' In PFA mode only the pulse-location junction follows its curve. All others return
        ' SteadyValue without touching the extrapolation flag or the valve state.
        If formmdi.pfaAccess = pfaAccessEnum.pfaAccessUse _
        AndAlso ScenarioMgr.ActiveScenario.ScenarioTypeFlag = ScnTypeEnum.Scenario_PFA _
        AndAlso jct <> PFAParameters.PFAPulseLocationJctIndex Then
            'in PFA mode, don't use transient cards
            Result = SteadyValue
        Else

            With JctObj(jct)

                ' And binds tighter than Or, so this reads (column 1 and TransientExists) or
                ' (column above 1 and that column varies). Neither And nor Or short-circuits, so
                ' TransientData0.YDataVaries(UseYCol) is evaluated on every call, even for column
                ' 1.
                If UseYCol = 1 And .TransientExists Or UseYCol > 1 And JctObj(jct).TransientData0.YDataVaries(UseYCol) Then

                    'This condition is necessary if there are data within a data series which varies
                    'at a constant rate.  If such data are present, then repeatedly interpolate until we get
                    'new values.  This invalidates the check below that transient info are
                    'present only in the curve cards.

                    If .AbsoluteTime = CurveTimeType.RelativeTimeBasis Then
                        'scenario time - use CurrentTime
                        YNow = CurrentTime
                        If .RepeatTransient(0) Then YNow = GetRepeatTransientTime(CurrentTime, JctObj(jct).TransientData0)
                        YValue = .TransientData0.GetInterpolatedValueSolverUnits(YNow, UseYCol,
                                                             AllowExtrapolation, .StartIndex,
                                                                                 TransientStillActive,
                                                                                 ValveWithKData, False)
                        ' A repeating curve is wrapped back into its own span and never counts as
                        ' running past its data, so it cannot raise TransientDataExtrapolated.
                        If .RepeatTransient(0) Then TransientStillActive = False
                        ' A value at or below the special output flag means no usable value.
                        ' Proportional data falls back to a factor of 1 and absolute data falls
                        ' back to SteadyValue, so either way the result equals SteadyValue.
                        If YValue <= GetSpecialOutputFlags(0, True) Then
                            If .PctDependentValues = 1 AndAlso Not AlwaysUseAbsolute Then YValue = 1.0 Else YValue = SteadyValue
                        End If
                        ' Proportional data scales the steady value. For example, SteadyValue 1200
                        ' with YValue 0.75 gives 900.
                        If JctObj(jct).PctDependentValues = 1 AndAlso Not AlwaysUseAbsolute Then
                            CalcValue = SteadyValue * YValue
                        Else
                            CalcValue = CDbl(YValue)
                        End If
                    Else

                        'event time - adjust relative to event start
                        YNow = CurrentTime - .EventStartTime + EventStartTimeOffset
                        'If TimeVaryPlot then YNow will be the distance from the event start (could be negative,
                        'indicating that the event was triggered at a later time).  Then use the value extrapolated
                        'from YDataSeries(1) for that instance.

                        Select Case .TransEventFlag
                            Case TransEventTypeEnum.Transient
                                If .RepeatTransient(0) Then YNow = GetRepeatTransientTime(YNow, JctObj(jct).TransientData0)
                                YValue = .TransientData0.GetInterpolatedValueSolverUnits(YNow, UseYCol,
                                                             AllowExtrapolation, .StartIndex,
                                                                                 TransientStillActive,
                                                                                 ValveWithKData, False)
                                If .RepeatTransient(0) Then TransientStillActive = False
                                If YValue <= GetSpecialOutputFlags(0, True) Then
                                    If .PctDependentValues = 1 AndAlso Not AlwaysUseAbsolute Then YValue = 1.0 Else YValue = SteadyValue
                                End If
                                If JctObj(jct).PctDependentValues = 1 AndAlso Not AlwaysUseAbsolute Then
                                    CalcValue = SteadyValue * YValue
                                Else
                                    CalcValue = YValue
                                End If
                            ' Emptying events read the second data set and RepeatTransient(1), but
                            ' share StartIndex and the column with the Transient case.
                            Case TransEventTypeEnum.Emptying
                                If .RepeatTransient(1) Then YNow = GetRepeatTransientTime(YNow, JctObj(jct).TransientData1)
                                YValue = .TransientData1.GetInterpolatedValueSolverUnits(YNow, UseYCol,
                                                             AllowExtrapolation, .StartIndex,
                                                                                 TransientStillActive,
                                                                                 ValveWithKData, False)
                                If .RepeatTransient(1) Then TransientStillActive = False
                                If YValue <= GetSpecialOutputFlags(0, True) Then
                                    If .PctDependentValues = 1 AndAlso Not AlwaysUseAbsolute Then YValue = 1.0 Else YValue = SteadyValue
                                End If
                                If JctObj(jct).PctDependentValues = 1 AndAlso Not AlwaysUseAbsolute Then
                                    CalcValue = SteadyValue * YValue
                                Else
                                    CalcValue = YValue
                                End If
                            ' Any other event type holds the steady value and blocks the Modulate
                            ' switch.
                            Case Else
                                CalcValue = SteadyValue
                                ChangeOccurred = True
                        End Select

                    End If

                Else

                    'no curves with this jct's label
                    CalcValue = SteadyValue
                    ' ChangeOccurred is set only on paths where no curve supplied the value. It
                    ' stops the Modulate switch on the control valve below.
                    ChangeOccurred = True

                End If

                ' The flag is raised only up to the run's stop time and is never cleared in this
                ' function, so once set it stays set.
                If TransientStillActive AndAlso CurrentTime <= TransientControl.StopTimeSeconds Then .TransientDataExtrapolated = True

                Result = CalcValue

                ' A control valve whose Cv is driven by transient data is put into Modulate only
                ' when a curve actually produced this value.
                If .JctType = JunctionType.ControlValve AndAlso Not ChangeOccurred AndAlso .JControlValve.TransientParameter_Cv = 1 Then
                    .JControlValve.TransientState = JControlValveClass.ControlValveTransientState.Modulate
                End If

            End With

        End If

        Return Result

    End Function

#End Region 'GetControlParameterValue

    Private Function IsJctABoundary(ByRef JctIndex As Integer) As Boolean

        Dim Result As Boolean = False

        'Ignored jcts are not boundaries.  Frictionless elbows with specified pressures are recognized

        With JctObj(JctIndex)
            If .SpecialConditionSolver <> SpecialConditionType.Ignore Then
                'Presure and Demand type junctions as BCs.
                If IsJctAPressTypeBoundary(JctIndex) Then
                    Result = True
                    'FlowBoundary
                ElseIf .JctType = JunctionType.FlowBoundary Then
                    Result = True
                    'FlowBoundary using a reference to specified Q value within branch jct
                ElseIf .JctType = JunctionType.Branch AndAlso (Not .JBranch.BoundaryFlow = 0.0# _
                    And UnitsExist(.JBranch.BoundaryFlowUnits)) Then
                    ' A branch counts only with a non-zero BoundaryFlow whose units are set. A
                    ' zero BoundaryFlow is never a boundary.
                    Result = True
                End If
            End If
        End With

        Return Result

    End Function

    ''' <summary>
    ''' This is the pressure-type subset of IsJctABoundary. Ignored junctions are never included.
    ''' </summary>
    Friend Function IsJctAPressTypeBoundary(ByRef JctIndex As Integer) As Boolean

        '02/11/04 & 04/20/04 Distinguish between these jct types and pressure type boundaries (e.g. pumps and regulators).

        Dim Result As Boolean = False

        With JctObj(JctIndex)

            If .SpecialConditionSolver <> SpecialConditionType.Ignore Then

                If .JctType = JunctionType.PressureBoundary Then          '(was PropertyBoundary)
                    Result = True
                ElseIf .JctType = JunctionType.TransientBoundary Then
                    Result = True
                ' IsSubmergedPump is evaluated for every junction that reaches this test, because
                ' And does not short-circuit. Only pumps can make it true.
                ElseIf .JctType = JunctionType.Pump And IsSubmergedPump(JctIndex) Then
                    Result = True
                ElseIf (.JctType = JunctionType.Regulator Or .JctType = JunctionType.Valve) And Is_Exit_Type(JctIndex) Then
                    Result = True
                ' A relief valve counts only when it is exit type, not closed and not forced open.
                ElseIf .JctType = JunctionType.ReliefValve And Is_Exit_Type(JctIndex) _
                    And .GetJctState <> jctstatusEnum.jctstatusClosed _
                    And .SpecialCondition <> SpecialConditionType.FROpen Then
                    Result = True
                ' AndAlso limits SprayJctIsOpen to spray heads.
                ElseIf .JctType = JunctionType.SprayHead AndAlso SprayJctIsOpen(JctIndex) Then
                    Result = True
                End If

            End If

        End With

        Return Result

    End Function

    Private Sub SetupModelToRun(ByRef RunningSolver As Boolean, ByRef ShowFormIterateMessages As Boolean, ByRef ResetLegs As Boolean)

        'NEW 10/06/09
        'Repeated here from SolveSetup.  Uses structures and values from the analysis setup  (FORMMDI) form.

        'NEW 12/18/09
        'If ShowFormIterateMessages is TRUE, then show messages in the Form_Iterate box whenever HL boundaries
        ' are used (errors are always reported).
        'Modified identically from SolveSetup.

        Dim DockPanelIndex As Integer

        DockPanelIndex = 0

        ' Always passes panel index 0.
        SetSolverObjConnectionIndexes(objtypesEnum.objtypeBoth, DockPanelIndex)       'identify pump, valve (and hazen-williams) control curve points to
        SetupTPLimits()
        SetupSolverOnlyArrays_Arrow(ShowFormIterateMessages)
        ResetControllingPumps()
        ' SetModelStatus runs before the solution control and junction data are set up, so those
        ' steps see the updated status.
        SetModelStatus(RunningSolver, ShowFormIterateMessages, ResetLegs)        'Need to set model status again (already did once in SetupEPSData (only called at start of tstep==1, before setupmodeltorun is called)
        'Set Flow Limits.  Okay to loop through the entire system each time.
        If TVSimpleType <> TVSimpleTypeEnum.ModifiedSwamee_CB4_Method Then SetupCachedFrictionConstants()

        SetupSolutionControl()

        SetJctSpecificData(True, False, True)
        ' System data is rebuilt here only when DemoType is 2.
        If DemoType = 2 Then SetupSystemData(True)        '9/29/09

        UpdatePumpData(True)
        DetermineLegStatus(ShowFormIterateMessages)
        DesignAlertMgr.ReMapAllObjectsAndSets()           '8/10/05 New Design Requirement processing routines
        DesignAlertMgr.ClearAllDAHitStatus(False)

        ' Shown only when iteration messages are requested, so the messages appear without waiting
        ' for the next chance to display.
        If ShowFormIterateMessages Then SetFormIterate()  '(added 12/18/09 so that if formiterate is open then these messages won't need to wait until the next guide die give the opportunity to be displayed.

        SetPipeOrientation()  'Do this here rather than elsewhere for App only

    End Sub

    Private Function SolverParameterValue(ByRef ParamVal As Double,
                                Optional ByRef FlowType As Integer = -1,
                                Optional ByRef PressureType As Integer = -1,
                                Optional ByRef PressureTypeDiffential As Boolean = False,
                                Optional ByRef rho As Single = 0.0#,
                                Optional ByRef TargetElevation As Single = 0.0#) As Double

        'Gives ParamVal in SolverUnits, taking into account whether it is defined as flow or pressure.
        'FlowType, if > -1, is one of the cc flow types (i.e. volume, mass, energy)
        'PressureType, if >-1, is one of the BCPressureType...enums.
        'If both specified, interpret the data as flow (i.e. ignore PressureType).

        Dim Result As Double

        Result = ParamVal

        ' Flow takes precedence: when FlowType is 0, PressureType is never looked at. Other flow
        ' types and other pressure types return ParamVal unchanged.
        If FlowType = 0 Then
            ' rho defaults to 0, so a caller that omits it gets 0 here.
            Result = ParamVal * rho   '(typeflow mass) user's mass units to lb/s
        ElseIf PressureType = BCPressureTypeEnum.Elevation Then
            ' A differential elevation is already a height difference, so TargetElevation is not
            ' subtracted.
            If PressureTypeDiffential Then
                Result = ParamVal * rho * 0.0069444438888889
            Else
                ' For example, ParamVal 150, TargetElevation 100 and rho 62.4 give 50 * 62.4 /
                ' 144, which is about 21.67 psi.
                Result = (ParamVal - TargetElevation) * rho * 0.0069444438888889
            End If
        End If

        Return Result

    End Function


    Friend Function GetRepeatTransientTime(ByRef CurrentTime As Single, ByRef TransientData As CRawDataSet) As Single

        'If repeated transient option is being used then get the current time for interpolation

        Dim Result As Single, RemainderTime As Double

        Result = CurrentTime
        With TransientData
            ' The test compares against the span, not MaxXSolver. With MinXSolver 2 and MaxXSolver
            ' 12 (span 10), a time of 9 passes through unchanged and a time of 11 is wrapped.
            If CurrentTime > .MaxXSolver - .MinXSolver Then
                RemainderTime = Remainder(CurrentTime, .MaxXSolver - .MinXSolver)
                ' The wrapped remainder is measured from the start of the curve, so it is shifted
                ' back up by MinXSolver.
                Result = RemainderTime + .MinXSolver
            End If
        End With

        Return Result

    End Function

    ''' <summary>
    ''' Sums over junctions 1 to MaxJctIndex and gives 0 when there are none.
    ''' </summary>
    Friend Function NumberOfJctEventMessages() As Integer

        Dim Result As Integer = 0

        For j As Integer = 1 To MaxJctIndex
            Result += JctObj(j).NumTransientMessages
        Next j

        Return Result

    End Function


#Region "Create legs"

    ''' <summary>
    ''' The count must return to 0 so the next leg build starts a fresh array.
    ''' </summary>
    Friend Sub ClearSolverLegObjs()

        Dim j As Integer

        For j = 1 To NumSolverLegObjs
            SolverLegObj(j) = Nothing
        Next j
        SolverLegObj = Nothing
        NumSolverLegObjs = 0

    End Sub


#End Region 'Create legs

#Region "Create loops"


    ''' <summary>
    ''' The count must return to 0 together with the array so later code sees no stale loops.
    ''' </summary>
    Friend Sub ClearSolverLoopObjs()

        Dim j As Integer

        For j = 1 To NumSolverLoopObjs
            SolverLoopObj(j) = Nothing
        Next j
        SolverLoopObj = Nothing
        NumSolverLoopObjs = 0

    End Sub

#End Region 'Create loops

    ''' <summary>
    ''' Builds one leg, a chain of pipes and junctions, from the start junction and pipe, and walks
    ''' on until a terminal junction is reached. A negative pipe index in the leg means the pipe
    ''' runs against the walk direction.
    ''' </summary>
    Private Sub CreateLegsRecursive(ByRef StartJctIndex As Integer, ByRef StartPipeIndex As Integer, ByRef PipeDone() As Boolean, ByRef JctDone() As Boolean, ByRef IncludeClosed As Boolean, ByRef ReverseLegFlag As Boolean)

        Dim PipeIndex As Integer, JctIndex As Integer, MinPipeNum As Integer, NowJctIndex As Integer, ReverseLeg As Boolean
        Dim j As Integer, Terminal As Boolean, FoundPipe As Boolean, ReversedPipeFlag As Boolean
        Dim LegIndex As Integer, NowPipeIndex As Integer

        ReverseLeg = False
        ReversedPipeFlag = False

        NumSolverLegObjs += 1
        ' A fresh array is made only when this is the first leg. This relies on ClearSolverLegObjs
        ' having reset the count to 0. Legs are 1-based and slot 0 is never filled.
        If NumSolverLegObjs = 1 Then
            ReDim SolverLegObj(NumSolverLegObjs)
        Else
            ReDim Preserve SolverLegObj(NumSolverLegObjs)
        End If
        SolverLegObj(NumSolverLegObjs) = New CLegObject
        ' Keep the index of this leg. The recursive call below appends further legs and moves
        ' NumSolverLegObjs, so every later reference to this leg must go through LegIndex.
        LegIndex = NumSolverLegObjs

        With SolverLegObj(LegIndex)

            If StartJctIndex > 0 Then
                .AddJct(JctObj(StartJctIndex).Number, StartJctIndex, 0)
                JctDone(StartJctIndex) = True
                ' Whether a pump counts as running depends on the order of the pumpctrlstatusEnum
                ' values.
                If JctObj(StartJctIndex).JctType = JunctionType.Pump And PumpCtrlState(StartJctIndex) <= pumpctrlstatusEnum.pumpctrlON Then
                    .IsAPumpInLeg = True
                End If
            End If

            If StartPipeIndex > 0 Then
                ' A pipe whose upstream end is not the start junction is stored with a negative
                ' index. A leg with no start junction keeps it positive.
                If PipeObj(StartPipeIndex).UpstreamJctIndex = StartJctIndex OrElse StartJctIndex = 0 Then
                    .AddPipe(PipeObj(StartPipeIndex).Number, StartPipeIndex)
                Else
                    .AddPipe(PipeObj(StartPipeIndex).Number, -StartPipeIndex)
                    ReversedPipeFlag = True
                End If
                PipeDone(StartPipeIndex) = True
                ' One closed pipe marks the whole leg as closed.
                If PipeObj(StartPipeIndex).PipeClosedBy <> "" Then .LegType = CLegObject.legtypeEnum.legtypeClosed

            End If

        End With

        NowJctIndex = StartJctIndex
        NowPipeIndex = StartPipeIndex

        Do

            '  Loop from the midpoint out.
            If NowPipeIndex > 0 Then
                ' A leg with no start pipe gets JctIndex 0 here and stops after its first
                ' junction.
                JctIndex = PipeObj(NowPipeIndex).GetOtherJctIndex(NowJctIndex)
            Else
                JctIndex = 0
            End If
            If JctIndex > 0 Then
                With JctObj(JctIndex)

                    SolverLegObj(LegIndex).AddJct(.Number, JctIndex, NowPipeIndex)
                    JctDone(JctIndex) = True
                    If .JctType = JunctionType.Pump And PumpCtrlState(JctIndex) <= pumpctrlstatusEnum.pumpctrlON Then SolverLegObj(LegIndex).IsAPumpInLeg = True

                    ' A junction with a single pipe is a dead end and always ends the leg.
                    Terminal = JctAtLegEndPoint(JctIndex, IncludeClosed)
                    If Terminal = False Then
                        'JUST Allow for the case of 1 pipe connected to the pump and another at the other end
                        If .NumberOfPipes = 1 Then Terminal = True
                        'NOTE: pipes are not oriented at this stage of the code for reverse-flow pumps.
                    End If

                    If Not Terminal Then    'If we've not reach the end of a leg

                        'Choose the next lowest-index pipe that hasn't been done yet
                        MinPipeNum = 0
                        ' Takes the first qualifying pipe in the junction's own connection order.
                        ' Closed pipes qualify only when IncludeClosed is set.
                        For j = 1 To .NumberOfPipes
                            FoundPipe = False
                            PipeIndex = GetNthPipeIndex(JctIndex, j, FoundPipe)
                            If PipeIndex <> NowPipeIndex AndAlso
                               PipeIndex > 0 AndAlso
                               Not PipeDone(PipeIndex) AndAlso
                               (PipeObj(PipeIndex).PipeClosedBy = "" Or IncludeClosed) Then
                                MinPipeNum = PipeIndex
                                Exit For
                            End If
                        Next j

                        ' No unused pipe is left, so the leg ends here.
                        If MinPipeNum = 0 Then
                            ' I added this to comply with the C++ version.
                            ' This junction is terminal and has another pipe branching off from it.
                            Terminal = True
                        Else
                            ' Next lowest numbered pipe.  
                            If PipeObj(MinPipeNum).UpstreamJctIndex = JctIndex Then
                                SolverLegObj(LegIndex).AddPipe(PipeObj(MinPipeNum).Number, MinPipeNum)
                            Else
                                'Is this a terminal controlled (closed or Q-controlled) reverse-flow pump?
                                'TEMP This is really only necessary on a pipe initially oriented opposite the pump's flow direction
                                'The pipe would then be identified as a 'start' pipe and ReverseLegFlag would be set.
                                SolverLegObj(LegIndex).AddPipe(PipeObj(MinPipeNum).Number, -MinPipeNum)
                                ReversedPipeFlag = True
                            End If
                            ' Mark the pipe done before moving on, so neither this walk nor a
                            ' recursive one picks it up again.
                            PipeDone(MinPipeNum) = True
                            NowPipeIndex = MinPipeNum
                            If PipeObj(MinPipeNum).PipeClosedBy <> "" Then SolverLegObj(LegIndex).LegType = CLegObject.legtypeEnum.legtypeClosed
                        End If

                    Else        'We've reached the end.  Include all pipes

                        For j = 1 To .NumberOfPipes
                            FoundPipe = True
                            PipeIndex = GetNthPipeIndex(JctIndex, j, FoundPipe)
                            ' Only entries that GetNthPipeIndex returns negative are followed,
                            ' using their absolute value. The pipe just arrived on is skipped.
                            If Abs(PipeIndex) <> NowPipeIndex And PipeIndex < 0 Then
                                PipeIndex = Abs(PipeIndex)
                                If Not PipeDone(PipeIndex) AndAlso (PipeObj(PipeIndex).PipeClosedBy = "" Or IncludeClosed) Then
                                    ' Each remaining pipe at a terminal junction starts its own
                                    ' leg. PipeDone and JctDone are shared by reference, so a pipe
                                    ' is never placed in two legs. Recursion depth grows with the
                                    ' number of chained terminal junctions.
                                    CreateLegsRecursive(JctIndex, PipeIndex, PipeDone, JctDone, IncludeClosed, ReverseLegFlag)
                                End If
                            End If
                        Next j
                    End If

                End With

                NowJctIndex = JctIndex

            End If

        Loop While Terminal = False AndAlso JctIndex <> 0        'The condition Jctindex=0 should not occur in C++

        'Taken from C++:
        'Modified 08/23/06 to give leg objects of the type CAF_FW and CFW_AF when appropriate
        'Do this AFTER leg is formed, not at beginning

        'Notes:
        ' If we start the leg with a pump and the first pipe is pointing away from the pump, then reverse all of the data.  (Don't set ReverseLegFlag)
        ' If we start the leg with any flow control element but not with a pump, then check for the opposite condition.  
        ' (Similar to what we did may have done previously in the above code, which we replace.)  Again, don't set ReverseLegFlag.
        'ReverseLegFlag includes the condition that we need to search the jcts and pipes in the reverse order even if the lowest-numbered pipe
        '  is pointing away from the start jct.  
        'Not needed for lines

        If Not ReverseLeg Then

            With SolverLegObj(LegIndex)

                ' A leg whose first and last pipes both run against the walk is reversed outright.
                ' Otherwise, reversal depends on the junction at the end where a pipe points away.
                If .NumPipes > 0 Then

                    'Check the necessity to reverse the data here:
                    If .PipeIndexSigned(1) < 0 AndAlso .PipeIndexSigned(.NumPipes) < 0 Then
                        'All pipes point away from the start jct.
                        ReverseLeg = True
                    End If


                    ' The leg is reversed when that end is a control valve, a pump, a relief valve
                    ' of ValveType 1 that is not forced open, or a single-pipe flow boundary at
                    ' its inlet.
                    If .PipeIndexSigned(1) < 0 AndAlso Not ReverseLeg Then
                        'The first pipe in the leg is flowing away.
                        JctIndex = .JctIndexAtEndPoint(1)  'could it = 0?
                        If JctIndex > 0 Then
                            Select Case JctObj(JctIndex).JctType
                                Case JunctionType.ControlValve, JunctionType.Pump
                                    ReverseLeg = True
                                Case JunctionType.ReliefValve
                                    If JctObj(JctIndex).JReliefValve.ValveType = 1 AndAlso
                                    JctObj(JctIndex).SpecialCondition <> SpecialConditionType.FROpen Then
                                        ReverseLeg = True
                                    End If
                                Case JunctionType.FlowBoundary
                                    'M10 id 205.  Since CFW_AF is specified as a flow control element
                                    'in MMS/Modifier 5.12, we must also reverse the leg if we have an away from flow boundary with only one pipe.
                                    'This is similar to the test performed in SetupLegsLoops (see the above comment with the OR statement).
                                    'The added statement is based on a test for Fixed_Flow (JSpecialCondition) conditions in
                                    'SetupLegsLoops (can be extended to I_AM_Pipe also).  For now, do not worry about prsv_pipe conditions.
                                    If JctObj(JctIndex).JFlowKnown.Position = JFlowKnownClass.FlowKnownPositionType.Inlet AndAlso
                                        JctObj(JctIndex).NumberOfPipes = 1 Then
                                        ReverseLeg = True
                                    End If
                            End Select
                        End If

                    End If

                    If .PipeIndexSigned(.NumPipes) < 0 AndAlso Not ReverseLeg Then
                        'The last pipe in the leg is flowing away.
                        JctIndex = .JctIndexAtEndPoint(2)  'could it = 0?
                        If JctIndex > 0 Then
                            Select Case JctObj(JctIndex).JctType
                                Case JunctionType.ControlValve, JunctionType.Pump
                                    ReverseLeg = True
                                Case JunctionType.ReliefValve
                                    If JctObj(JctIndex).JReliefValve.ValveType = 1 AndAlso
                                    JctObj(JctIndex).SpecialCondition <> SpecialConditionType.FROpen Then
                                        ReverseLeg = True
                                    End If
                                Case JunctionType.FlowBoundary
                                    'M10 id 205.  Since CFW_AF is specified as a flow control element
                                    'in MMS/Modifier 5.12, we must also reverse the leg if we have an away from flow boundary with only one pipe.
                                    'This is similar to the test performed in SetupLegsLoops (see the above comment with the OR statement).
                                    'The added statement is based on a test for Fixed_Flow (JSpecialCondition) conditions in
                                    'SetupLegsLoops (can be extended to I_AM_Pipe also).  For now, do not worry about prsv_pipe conditions.
                                    If JctObj(JctIndex).JFlowKnown.Position = JFlowKnownClass.FlowKnownPositionType.Inlet AndAlso
                                        JctObj(JctIndex).NumberOfPipes = 1 Then
                                        ReverseLeg = True
                                    End If
                            End Select
                        End If
                    End If

                    'Flow control element is in the middle of a leg.
                    'This is largely unexplored territory!!
                    '(We haven't checked that junctions+BC pipes created later on are oriented correctly)
                    If ReversedPipeFlag AndAlso Not ReverseLeg Then
                        ' An interior pump reached through a reversed pipe also reverses the leg.
                        For j = 1 To .NumPipes
                            If .PipeIndexSigned(j) < 0 Then
                                If .JctIndex(j) > 0 Then
                                    Select Case JctObj(.JctIndex(j)).JctType
                                        Case JunctionType.Pump
                                            ReverseLeg = True
                                    End Select
                                End If
                                If ReverseLeg Then Exit For
                            End If
                        Next j
                    End If

                End If

            End With

        End If

        'This portion of the function is similar to the initialization code of SetupLegsAndLoops.
        If ReverseLeg Then
            ' Only this leg is reversed. Legs created by recursion have already settled their own
            ' direction.
            SolverLegObj(LegIndex).ReverseLeg()
        End If

    End Sub

#Region "Display warnings"

    ''' <summary>
    ''' Each warning is inserted at the top of the list, so later rows appear above earlier ones and
    ''' above existing entries. Any warning raises WarningLevel to 3.
    ''' </summary>
    Private Sub DispGenOptWarnings(ByRef List1 As ListBox)

        'Checks for any warnings that should be displayed on the GenOptions web page.
        'Currently updates the list box directly.  In the future it should
        'add to a warning collection object.

        Dim jctindex As Integer, i As Integer, BranchPipeFlow As Single, pipeindex As Integer
        Dim FirstWarning As Boolean

        With FORMOutput.LST_GeneralWarnings     'for the web, set a list box pointer outside of all loops

            FirstWarning = False

            For i = 1 To MaxJctIndex

                jctindex = JctIndexFromRow(i)

                With JctObj(jctindex)

                    If .JctType = JunctionType.CheckValve AndAlso .SpecialConditionSolver = SpecialConditionType.Normal Then

                        ' Only the first pipe connected to the valve is checked.
                        pipeindex = .PipeIndex(1)   'this operation is needed for each branch jct. to identify a warning (for the checkvalve case)
                        If pipeindex > 0 Then

                            If PipeObj(pipeindex).OutputFlowPipe < 0.0# Then

                                If Not FirstWarning Then
                                    CommonControls.AddBlankLineIfNeeded(FORMOutput.LST_GeneralWarnings)
                                    FirstWarning = True
                                End If

                                FORMOutput.LST_GeneralWarnings.Items.Insert(0, "***" & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "ERROR", "", "", "", "") &
                                    "*** " & LanguageObj.GetLangString(LangGroupEnum.langgroupSPECIAL_VALVE_INFO, "Check Valve has negative flow at Junction xxxx. A design requirement on the upstream pipe should be applied.", JctObj(jctindex).NumberAndName(False, 1, False), "", "", ""))
                                FORMOutput.WarningLevel = 3

                            End If

                        End If

                    ElseIf .JctType = JunctionType.ReliefValve AndAlso .SpecialConditionSolver = SpecialConditionType.Normal Then

                        pipeindex = .PipeIndex(1)
                        If pipeindex > 0 Then

                            ' Equal to the cracking pressure already counts as a warning.
                            If PipeObj(pipeindex).OutputPressureStag(2) >= .JReliefValve.PrCrack Then

                                'Relief Valve Msg and put in pt.

                                If Not FirstWarning Then
                                    CommonControls.AddBlankLineIfNeeded(FORMOutput.LST_GeneralWarnings)
                                    FirstWarning = True
                                End If

                                FORMOutput.LST_GeneralWarnings.Items.Insert(0, "***" & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "ERROR", "", "", "", "") &
                                    "*** " & LanguageObj.GetLangString(LangGroupEnum.langgroupSPECIAL_VALVE_INFO, "Relief Valve upstream pressure greater than cracking pressure at Junction xxxx. A design requirement on the upstream pipe should be applied.", JctObj(jctindex).NumberAndName(False, 1, False), "", "", ""))
                                FORMOutput.WarningLevel = 3

                            End If

                        End If

                    ' Check-type control valves are not tested for negative dP.
                    ElseIf .JctType = JunctionType.ControlValve AndAlso .SpecialConditionSolver = SpecialConditionType.Normal _
                        AndAlso .JControlValve.ValveType <> ControlValveType.Check Then

                        BranchPipeFlow = DP_Jct(jctindex)
                        ' Flagged no-value results sit at or below the special flag, so the lower
                        ' bound keeps them out.
                        If BranchPipeFlow < 0.0# And BranchPipeFlow > GetSpecialOutputFlags(0, True) Then

                            If Not FirstWarning Then
                                CommonControls.AddBlankLineIfNeeded(FORMOutput.LST_GeneralWarnings)
                                FirstWarning = True
                            End If

                            FORMOutput.LST_GeneralWarnings.Items.Insert(0, "***" & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "ERROR", "", "", "", "") &
                                "*** " & LanguageObj.GetLangString(LangGroupEnum.langgroupSPECIAL_VALVE_INFO, "Control valve has negative dP (added pressure) at Junction xxxx. A design requirement on the junction should be applied.", JctObj(jctindex).NumberAndName(False, 1, False), "", "", ""))
                            FORMOutput.WarningLevel = 3

                        End If

                    End If

                End With

            Next i

        End With

    End Sub

#End Region 'Display warnings


End Module
