Option Compare Text
Option Strict Off
Option Explicit On

Imports ArrowAndControls
Partial Module SolveMod

#Region " This subroutine performs one time step of a transient solution. "
    'Purpose:  This subroutine performs one time step of a transient solution.
    '          It determines next known flows and pressures, and then calls
    '          subroutine SOLVER to perform the Newton-Raphson iteration.
    Private Sub TransientUpdate(ByRef CurrentTime As Single, ByRef CurrentTimeStep As Integer, Optional ByVal LocalJctIndex As Integer = 0, Optional ByVal StopTimeStep As Integer = -1, Optional ByVal CalledDuringTankUpdate As Boolean = False)
        ' Each junction's solver values are updated at NextTime and its own TransientUpdate is
        ' called. Then either the full remap or the lighter flow and pressure remap runs, and
        ' finally changed sprays are revisited. CalledDuringTankUpdate is used only by
        ' MapKnownFlows.
        Dim JctIndex, PipeIndex As Integer
        Dim NextTime As Single
        Dim StartIndex, StopIndex As Integer
        Dim i As Integer
        Dim KnownFlowFlag As Boolean
        Dim FlowChangeFlag As Boolean
        Dim PrChgFlag As Boolean
        Dim TankChangeFlag As Boolean
        Dim StatusChgFlag As Boolean
        Dim LegChange As Boolean
        Dim PipeVelocity As Double
        Dim CKOValve As CJctCheckValve
        Dim V3Valve As CJctThreeWayValve
        Dim CtrlValve As CJctControlValve
        Dim JctFK As CJctFlowKnown
        Dim JctPK As CJctPressureKnown
        Dim JctBranch As CJctBranch
        Dim JctSpray As CJctSpray
        Dim JctRela As CJctReliefValve
        Dim IntValue As Integer
        Dim JunctionMinorLossChangeFlag() As Boolean
        Dim Q1 As Single
        Dim CheckLegNumber As Integer

        ' The array is indexed by junction number, and every entry starts False each call. Only
        ' sprays whose open or closed state flips during this step are set True.
        ReDim JunctionMinorLossChangeFlag(GlobalMod.MaxJctIndex)

        ' initialize boolean change flags
        LegChange = False
        TankChangeFlag = False

        ' declare boolean variable for valve and tank state changes
        Dim StateChangeFlag As Boolean = False

        StatusChgFlag = False
        FlowChangeFlag = False
        PrChgFlag = False

        ' declare control variable to indicate case where spray is only present after time zero
        Dim SprayChangeFlag As Boolean = False

        ' handle special case where replacement leg is flow leg only after time 0
        ' Note:  Calls to GetControlParameterValue function update parameter values (e.g., variables SteadyFlow and FlowSolver) 
        '        only at the forward time.  Calls to this function with ForwardTime is True return forward time values 
        '        without changing parameter values in the model at the initial simulation time
        If CurrentTimeStep > 0 AndAlso SpecialJctStatus(runsolverEnum.RunSolverTransient, CurrentTimeStep + 1) = False Then
            ' After time zero, a False result from the special junction status check for the next
            ' step forces a full remap, even if no junction below changes.
            LegChange = True
        End If
        ' Every control value fetched in the junction loop is evaluated at NextTime, the forward
        ' time of the step being solved, not at CurrentTime. For example, CurrentTime 2.0 and
        ' DeltaTime 0.5 give setpoints for time 2.5.
        NextTime = CurrentTime + DeltaTime
        ' A positive LocalJctIndex limits the sweep to that single junction. Zero, the default, or
        ' a negative value sweeps junctions 1 through MaxJctIndex.
        If LocalJctIndex > 0 Then
            StartIndex = LocalJctIndex
            StopIndex = LocalJctIndex
        Else
            StartIndex = 1
            StopIndex = GlobalMod.MaxJctIndex
        End If

        ' loop through junctions and change all boundary flows,flows,
        ' pressures and check valves that need changing
        For JctIndex = StartIndex To StopIndex
            With GlobalMod.JctObj(JctIndex)
                Select Case GlobalMod.JctObj(JctIndex).JctType
                    Case 1 ' boundary flow
                        JctBranch = .JBranch
                        ' only set boundary flow leg to BndyFlwBranch.BoundaryFlowSolver if transient specified and special condition code is false
                        ' (these values are set at start of transient code and are not updated whenever specified leg is eliminated for combined changes)
                        If JctBranch.TransientExists And GlobalMod.JctObj(JctIndex).SpecialConditionSolver = 0 Then
                            Q1 = JctBranch.BoundaryFlowSolver
                            JctBranch.BoundaryFlowSolver = GetControlParameterValue(JctIndex, NextTime, JctBranch.SteadyFlow, JctBranch.BoundaryFlowType, -1, False, False, False, 1, 0)

                            ' Update pump time step output variable (flow solver)
                            GlobalMod.JctObj(JctIndex).FlowJct = JctBranch.BoundaryFlowSolver
                            ' KnownFlowFlag is reset for each boundary junction because the same
                            ' variable is reused across the loop.
                            KnownFlowFlag = False
                            ' The boundary flow counts as changed only when NearRealNumbers
                            ' reports the old and new values apart at the 0.99999 setting. Even
                            ' then, FlowChangeFlag is raised only if no leg at this junction is
                            ' legtypeVariable.
                            If CommonNumbers.NearRealNumbers(Q1, JctBranch.BoundaryFlowSolver, 0.99999) = False Then
                                For i = 1 To GlobalMod.JctObj(JctIndex).NumLegsAtJct
                                    If SolverLegObj(GlobalMod.JctObj(JctIndex).LegsAtJct(i)).LegType = CLegObject.legtypeEnum.legtypeVariable Then
                                        KnownFlowFlag = True
                                        Exit For
                                    End If
                                Next i
                                If KnownFlowFlag = False Then FlowChangeFlag = True
                            End If
                        End If
                        JctBranch = Nothing

                    Case 10 ' check valve
                        CKOValve = .JCheckValve
                        StateChangeFlag = CheckValveStateChange(JctIndex)
                        If StateChangeFlag = True Then
                            ' switch valve state
                            Select Case CKOValve.ValveState
                                ' For check valves, ValveState 0 pairs with ModelStatus 0 and
                                ' ValveState 1 pairs with ModelStatus 5. The message is stamped at
                                ' NextTime because the new state applies from the forward time.
                                Case 0
                                    CKOValve.ValveState = 1
                                    GlobalMod.JctObj(JctIndex).ModelStatus = 5
                                    GlobalMod.JctObj(JctIndex).AddTransientMessage(BuildEventMessage(JctIndex, NextTime, "closed on reverse flow"), NextTime)
                                Case 1
                                    CKOValve.ValveState = 0
                                    GlobalMod.JctObj(JctIndex).ModelStatus = 0
                                    GlobalMod.JctObj(JctIndex).AddTransientMessage(BuildEventMessage(JctIndex, NextTime, "reopened on forward flow"), NextTime)
                            End Select
                        End If
                        CKOValve = Nothing

                    Case 9 ' control valve
                        CtrlValve = .JControlValve
                        Select Case CtrlValve.ValveType
                            Case 2 ' flow based
                                ' set branch leg flow to control value

                                ' this section of code added on 6/24/10 to handle FCV closing due to high
                                ' tank water level in a service line connected to FCV.  JctObj.FlowJct needs to be set instantaneously providing
                                ' code to handle TIME = 0 OPB/TSB in Arrow error message
                                If GlobalMod.JctObj(JctIndex).SpecialConditionSolver = 1 Then
                                    ' SpecialConditionSolver 1 means the valve is held closed. Its
                                    ' measured flow is taken as zero instead of being read from
                                    ' the pipe.
                                    PipeVelocity = 0.0
                                Else
                                    ' PipeVelocity holds the first pipe's OutputFlowPipe value,
                                    ' and it is compared against FlowJct below.
                                    PipeIndex = GlobalMod.JctObj(JctIndex).PipeIndex(1)
                                    PipeVelocity = GlobalMod.PipeObj(PipeIndex).OutputFlowPipe
                                End If


                                If CtrlValve.TransientExists Then
                                    CtrlValve.LastFlow = PipeVelocity
                                    Q1 = GetControlParameterValue(JctIndex, NextTime, CtrlValve.FlowControlSteady, CtrlValve.ControlType, -1, False, False, False, 1, 0)
                                    ' FlowJct is overwritten, and FlowChangeFlag raised, only when
                                    ' the new setpoint differs from the current one.
                                    If CommonNumbers.NearRealNumbers((GlobalMod.JctObj(JctIndex).FlowJct), Q1, 0.99999) = False Then
                                        GlobalMod.JctObj(JctIndex).FlowJct = Q1
                                        FlowChangeFlag = True
                                    End If
                                End If
                                ' The regain-control branch applies only while
                                ' SpecialConditionSolver is 2. The measured flow must also exceed
                                ' the setpoint by more than the NearRealNumbers tolerance, and
                                ' either SpecialCondition is 0 or a transient exists. The three
                                ' branches are exclusive, so this test takes precedence over the
                                ' zero-setpoint tests that follow. Its message is stamped with
                                ' CurrentTime, while the check valve messages use NextTime.
                                If (PipeVelocity > GlobalMod.JctObj(JctIndex).FlowJct) And (CommonNumbers.NearRealNumbers(GlobalMod.JctObj(JctIndex).FlowJct, PipeVelocity, 0.99999) = False) And (GlobalMod.JctObj(JctIndex).SpecialConditionSolver = 2) And (GlobalMod.JctObj(JctIndex).SpecialCondition = 0 Or CtrlValve.TransientExists) Then

                                    ' This code added on 10/04/08 and modified on 12/19/11 to address closing issue of control valve
                                    ' downstream of a leg.  These cases are included in regression runs T000660.shp,
                                    ' 001702, 001703, and 001704

                                    GlobalMod.JctObj(JctIndex).SpecialConditionSolver = 0 ' reset special condition to false

                                    ' reconnect downstream leg and set LINKTAIL and LINKHEAD values to that of open control valve
                                    GlobalMod.JctObj(JctIndex).PutJctState(GlobalMod.jctstatusEnum.jctstatusOpen)

                                    LegChange = True    ' set to force call to subroutine that maps known flows and pressures
                                    GlobalMod.JctObj(JctIndex).AddTransientMessage(BuildEventMessage(JctIndex, CurrentTime, "regained control"), CurrentTime)
                                ElseIf GlobalMod.JctObj(JctIndex).FlowJct = 0.0 And GlobalMod.JctObj(JctIndex).SpecialConditionSolver = 0 And CtrlValve.TransientExists Then
                                    ' Code taken from type 9 J/N case below to handle case of valve changing from open state to fully closed
                                    ' state.  Code moved here from control portion of dynamic simulation section above for consistency.  In
                                    ' this case DisconnectDownstreamPipe sets LINKHEAD = jctstatusClosed & LINKTAIL = jctstatusClosed and disconnects
                                    ' leg attached to control valve LINKTAIL junction.  LINKTAIL array value for leg attached to LINKTAIL junction
                                    ' is set to jctstatusClosed in PutJctState in JctObj transient update subroutine.  LegChange = True triggers
                                    ' call to subroutine that maps known flows and pressures.  Issue occurred with regression run T0575.shp
                                    ' posted in Arrow Version 3.1.287 (November 2009)

                                    GlobalMod.JctObj(JctIndex).SpecialConditionSolver = 1
                                    ' The setpoint test is an exact comparison with 0.0, so a very
                                    ' small nonzero setpoint leaves the valve open. Marking it 1
                                    ' and closing the junction drops the downstream linkage on the
                                    ' next remap.
                                    GlobalMod.JctObj(JctIndex).PutJctState(GlobalMod.jctstatusEnum.jctstatusClosed)
                                    LegChange = True
                                ElseIf GlobalMod.JctObj(JctIndex).FlowJct <> 0.0 And GlobalMod.JctObj(JctIndex).SpecialConditionSolver = 1 And CtrlValve.TransientExists Then
                                    ' this is case where valve is opened (LINKTAIL and LINKHEAD set back to open state in JctObj transient update
                                    ' subroutine) and requires LINKTAIL and LINKHEAD values to be reset back to open state (GlobalMod.JctObj(JctIdx).PutJctState(Globalmod.jctstatusOpen)).
                                    ' Code added here on 10/4/08  (changes to LINKTAIL and LINKHEAD values is now updating in Transient Update subroutine
                                    ' of JctObj in warning state code.  Issue occurred with regression run T0566.shp

                                    GlobalMod.JctObj(JctIndex).SpecialConditionSolver = 0
                                    ' A nonzero setpoint while the valve is marked 1 reverses the
                                    ' closure. Both directions set LegChange, because the leg
                                    ' linkage differs between the open and closed states.
                                    GlobalMod.JctObj(JctIndex).PutJctState(GlobalMod.jctstatusEnum.jctstatusOpen)
                                    LegChange = True
                                End If


                            Case 0 ' downstream pressure based
                                ' set downstream junction pressure to control value
                                If CtrlValve.TransientExists Then
                                    CtrlValve.LastPressure = CtrlValve.PressureControlSolver
                                    ' Pressure control passes ControlType as the fifth argument
                                    ' with -1 as the fourth, the reverse of the flow control call.
                                    CtrlValve.PressureControlSolver = GetControlParameterValue(JctIndex, NextTime, CtrlValve.PressureControlSteady, -1, CtrlValve.ControlType, False, False, False, 1, 0)
                                    CtrlValve.PrSet = CtrlValve.PressureControlSolver
                                    ' check for stagnation
                                    If CtrlValve.Stagnation = 1 Then
                                        PipeIndex = GlobalMod.JctObj(JctIndex).PipeIndex(2)
                                        ' With stagnation on, PrSet adds the dynamic pressure of
                                        ' the second pipe at the junction. The upstream case uses
                                        ' the first pipe instead.
                                        CtrlValve.PrSet = CtrlValve.PrSet + DynPressureInPipe_Arrow(JctIndex, PipeIndex, GlobalMod.PipeObj(PipeIndex).OutputFlowPipe, False, False)
                                    End If
                                    ' Among the control valve cases, only the downstream pressure
                                    ' case raises PrChgFlag. That flag drives
                                    ' ResetControlledDischargePressureJcts on the no-remap path.
                                    PrChgFlag = True
                                    GlobalMod.JctObj(JctIndex).OutputPressureStag = CtrlValve.PrSet
                                Else
                                    ' Without a transient, the output pressure is still refreshed
                                    ' from the existing PrSet every step.
                                    GlobalMod.JctObj(JctIndex).OutputPressureStag = CtrlValve.PrSet
                                End If
                            Case 1 ' upstream pressure based
                                ' set upstream junction pressure to control value
                                If CtrlValve.TransientExists Then
                                    CtrlValve.LastPressure = CtrlValve.PressureControlSolver
                                    CtrlValve.PressureControlSolver = GetControlParameterValue(JctIndex, NextTime, CtrlValve.PressureControlSteady, -1, CtrlValve.ControlType, False, False, False, 1, 0)
                                    CtrlValve.PrSet = CtrlValve.PressureControlSolver
                                    If CtrlValve.Stagnation = 1 Then
                                        PipeIndex = GlobalMod.JctObj(JctIndex).PipeIndex(1)
                                        CtrlValve.PrSet = CtrlValve.PrSet + DynPressureInPipe_Arrow(JctIndex, PipeIndex, GlobalMod.PipeObj(PipeIndex).OutputFlowPipe, False, False)
                                    End If
                                    GlobalMod.JctObj(JctIndex).OutputPressureStag = CtrlValve.PrSet
                                End If
                            Case 3 ' differential pressure based
                                ' set upstream junction pressure to control value
                                If CtrlValve.TransientExists Then
                                    ' The differential-pressure setpoint is kept in
                                    ' JctConstant(JctIndex, 0), not in PressureControlSolver.
                                    ' LastPressure saves the previous entry before it is replaced.
                                    CtrlValve.LastPressure = JctConstant(JctIndex, 0)
                                    JctConstant(JctIndex, 0) = GetControlParameterValue(JctIndex, NextTime, CtrlValve.PressureControlSteady, -1, CtrlValve.ControlType, True, False, False, 1, 0)
                                End If
                        End Select
                        CtrlValve = Nothing

                    Case 3 ' flow known
                        JctFK = .JFlowKnown
                        If JctFK.TransientExists Then


                            JctFK.FlowSolver = GetControlParameterValue(JctIndex, NextTime, JctFK.SteadyFlow, JctFK.FlowType, -1, False, False, False, 1, 0)
                            ' The fetched flow is scaled by SlurryFlowMultiplier, for example 100
                            ' times 1.2 gives 120.
                            JctFK.FlowSolver = JctFK.FlowSolver * JctFK.SlurryFlowMultiplier


                            Select Case JctFK.Position
                                Case 0 'positive leg
                                    If CommonNumbers.NearRealNumbers((GlobalMod.JctObj(JctIndex).FlowJct), JctFK.FlowSolver, 0.99999) = False Then
                                        GlobalMod.JctObj(JctIndex).FlowJct = JctFK.FlowSolver
                                        FlowChangeFlag = True
                                    End If

                                ' Position 1 stores the flow negated, so a FlowSolver of 50 gives
                                ' a FlowJct of -50.
                                Case 1   '   negative
                                    If CommonNumbers.NearRealNumbers((GlobalMod.JctObj(JctIndex).FlowJct), -JctFK.FlowSolver, 0.99999) = False Then
                                        GlobalMod.JctObj(JctIndex).FlowJct = -JctFK.FlowSolver
                                        FlowChangeFlag = True
                                    End If
                            End Select

                            ' The zero test is exact. SpecialConditionSolver 1 marks this junction
                            ' as having zero flow so that the remap drops its linkages. A later
                            ' nonzero flow clears the mark and forces another remap.
                            If GlobalMod.JctObj(JctIndex).FlowJct = 0.0 And GlobalMod.JctObj(JctIndex).SpecialConditionSolver = 0 Then
                                ' add code to handle the case of a flow at a LINKTAIL jct going to zero.  Otherwise linkages 
                                ' aren't dropped since there are two zero flow legs with two closed junctions on each leg.  Issue occurred with 
                                ' regression run T0560.shp. Code added here on 9/30/08
                                GlobalMod.JctObj(JctIndex).SpecialConditionSolver = 1
                                LegChange = True
                            ElseIf GlobalMod.JctObj(JctIndex).FlowJct <> 0.0 And GlobalMod.JctObj(JctIndex).SpecialConditionSolver = 1 Then
                                GlobalMod.JctObj(JctIndex).SpecialConditionSolver = 0
                                LegChange = True
                            End If

                        End If
                        JctFK = Nothing

                    Case 4 ' pressure known
                        JctPK = .JPresKnown
                        If JctPK.TransientExists Then
                            JctPK.LastPressure = JctPK.PressureSolver
                            JctPK.PressureSolver = GetControlParameterValue(JctIndex, NextTime, JctPK.PressureSteady, -1, -1, False, False, False, 1, 0)
                            GlobalMod.JctObj(JctIndex).OutputPressureStag = JctPK.PressureSolver
                        End If
                        JctPK = Nothing

                    Case 17 ' pump
                        With .JPump
                            If .TransientExists Then
                                Select Case .PumpType
                                    Case 0 ' regular pump
                                        Select Case .ControlType
                                            ' set pump speed to control value
                                            Case 0
                                                .SpeedSolver = GetControlParameterValue(JctIndex, NextTime, .SteadySpeed, -1, -1, False, False, False, 1, 0)

                                                ' Zero pump speed is marked with
                                                ' SpecialConditionSolver 2, while zero pump flow
                                                ' uses 1. Each reopen test checks only its own code,
                                                ' so a speed-controlled pump is never reopened by
                                                ' the flow branches.
                                                If .SpeedSolver = 0.0 And GlobalMod.JctObj(JctIndex).SpecialConditionSolver = 0 Then
                                                    ' add code to handle the case of a pump speed going to zero.  Otherwise linkages 
                                                    ' aren't dropped since there are two zero flow legs with two closed junctions on each leg.  Issue occurred with 
                                                    ' regression run T0643.shp. Code added here on 10/03/08
                                                    GlobalMod.JctObj(JctIndex).SpecialConditionSolver = 2
                                                    LegChange = True
                                                ElseIf .SpeedSolver <> 0.0 And GlobalMod.JctObj(JctIndex).SpecialConditionSolver = 2 Then
                                                    GlobalMod.JctObj(JctIndex).SpecialConditionSolver = 0
                                                    LegChange = True
                                                End If

                                            ' set pump flow to control value
                                            Case 1
                                                ' The per-pump value is multiplied by
                                                ' NumberParallelPumps and then by
                                                ' SlurryFlowMultiplier. For example, 40 per pump
                                                ' with 3 pumps and a multiplier of 1.0 gives 120.
                                                .PumpFlowSolver = GetControlParameterValue(JctIndex, NextTime, .SteadyFlowOnePump, 0, -1, False, False, False, 1, 0) * .NumberParallelPumps
                                                .PumpFlowSolver = .PumpFlowSolver * .SlurryFlowMultiplier
                                                If CommonNumbers.NearRealNumbers((GlobalMod.JctObj(JctIndex).FlowJct), .PumpFlowSolver, 0.99999) = False Then
                                                    GlobalMod.JctObj(JctIndex).FlowJct = .PumpFlowSolver
                                                    FlowChangeFlag = True
                                                End If
                                                If .PumpFlowSolver = 0.0 And GlobalMod.JctObj(JctIndex).SpecialConditionSolver = 0 Then
                                                    ' add code to handle the case of a pump flow going to zero.  Otherwise linkages 
                                                    ' aren't dropped since there are two zero flow legs with two closed junctions on each leg.  Issue occurred with 
                                                    ' regression run T0641.shp. Code added here on 10/03/08
                                                    GlobalMod.JctObj(JctIndex).SpecialConditionSolver = 1
                                                    LegChange = True
                                                ElseIf .PumpFlowSolver <> 0.0 And GlobalMod.JctObj(JctIndex).SpecialConditionSolver = 1 Then
                                                    GlobalMod.JctObj(JctIndex).SpecialConditionSolver = 0
                                                    LegChange = True
                                                End If
                                            ' set gas pump flow to control value
                                            Case 2
                                                ' This call differs from the control type 1 case
                                                ' only in its fourth argument, 1 instead of 0.
                                                .PumpFlowSolver = GetControlParameterValue(JctIndex, NextTime, .SteadyFlowOnePump, 1, -1, False, False, False, 1, 0) * .NumberParallelPumps
                                                .PumpFlowSolver = .PumpFlowSolver * .SlurryFlowMultiplier
                                                If CommonNumbers.NearRealNumbers((GlobalMod.JctObj(JctIndex).FlowJct), .PumpFlowSolver, 0.99999) = False Then
                                                    GlobalMod.JctObj(JctIndex).FlowJct = .PumpFlowSolver
                                                    FlowChangeFlag = True
                                                End If
                                                If .PumpFlowSolver = 0.0 And GlobalMod.JctObj(JctIndex).SpecialConditionSolver = 0 Then
                                                    ' add code to handle the case of a pump flow going to zero.  Otherwise linkages 
                                                    ' aren't dropped since there are two zero flow legs with two closed junctions on each leg.  Issue occurred with 
                                                    ' regression run T0641.shp. Code added here on 10/03/08
                                                    GlobalMod.JctObj(JctIndex).SpecialConditionSolver = 1
                                                    LegChange = True
                                                ElseIf .PumpFlowSolver <> 0.0 And GlobalMod.JctObj(JctIndex).SpecialConditionSolver = 1 Then
                                                    GlobalMod.JctObj(JctIndex).SpecialConditionSolver = 0
                                                    LegChange = True
                                                End If
                                            ' set pump head to control value
                                            Case 3
                                                Q1 = GetControlParameterValue(JctIndex, NextTime, .SteadyPressureDownstream, -1, 0, False, False, False, 1, 0)
                                                ' PrChgFlag is raised only when the new discharge
                                                ' pressure differs from the stored one. The value is
                                                ' stored whether or not it changed.
                                                If CommonNumbers.NearRealNumbers(Q1, .DischargePressureSolver, 0.99999) = False Then
                                                    PrChgFlag = True
                                                End If
                                                .DischargePressureSolver = Q1
                                            Case 4
                                                Q1 = GetControlParameterValue(JctIndex, NextTime, .SteadyPressureDownstream, -1, 1, False, False, False, 1, 0)
                                                If CommonNumbers.NearRealNumbers(Q1, .DischargePressureSolver, 0.99999) = False Then
                                                    PrChgFlag = True
                                                End If
                                                .DischargePressureSolver = Q1
                                            ' set pump suction pressure to control value
                                            Case 5
                                                ' The suction pressure cases raise no flag. They
                                                ' write the output pressure directly.
                                                .SuctionPressureSolver = GetControlParameterValue(JctIndex, NextTime, .SteadyPressureUpstream, -1, 0, False, False, False, 1, 0)
                                                GlobalMod.JctObj(JctIndex).OutputPressureStag = .SuctionPressureSolver
                                            Case 6
                                                .SuctionPressureSolver = GetControlParameterValue(JctIndex, NextTime, .SteadyPressureUpstream, -1, 1, False, False, False, 1, 0)
                                                GlobalMod.JctObj(JctIndex).OutputPressureStag = .SuctionPressureSolver
                                        End Select
                                    Case 1 ' gas pump
                                        ' set gas pump flow to control value
                                        .PumpFlowSolver = GetControlParameterValue(JctIndex, NextTime, .SteadyFlowOnePump, 0, -1, False, False, False, 1, 0) * .NumberParallelPumps
                                        .PumpFlowSolver = .PumpFlowSolver * .SlurryFlowMultiplier
                                        If CommonNumbers.NearRealNumbers((GlobalMod.JctObj(JctIndex).FlowJct), .PumpFlowSolver, 0.99999) = False Then
                                            GlobalMod.JctObj(JctIndex).FlowJct = .PumpFlowSolver
                                            FlowChangeFlag = True
                                        End If
                                        If .PumpFlowSolver = 0.0 And GlobalMod.JctObj(JctIndex).SpecialConditionSolver = 0 Then
                                            ' add code to handle the case of a pump flow going to zero.  Otherwise linkages 
                                            ' aren't dropped since there are two zero flow legs with two closed junctions on each leg.  Issue occurred with 
                                            ' regression run T0641.shp. Code added here on 10/03/08
                                            GlobalMod.JctObj(JctIndex).SpecialConditionSolver = 1
                                            LegChange = True
                                        ElseIf .PumpFlowSolver <> 0.0 And GlobalMod.JctObj(JctIndex).SpecialConditionSolver = 1 Then
                                            GlobalMod.JctObj(JctIndex).SpecialConditionSolver = 0
                                            LegChange = True
                                        End If
                                    Case 2 ' material pump
                                        ' The material pump flow is multiplied by
                                        ' NumberParallelPumps but not by SlurryFlowMultiplier.
                                        .PumpFlowSolver = GetControlParameterValue(JctIndex, NextTime, .SteadyFlowOnePump, 1, -1, False, False, False, 1, 0) * .NumberParallelPumps
                                        If CommonNumbers.NearRealNumbers((GlobalMod.JctObj(JctIndex).FlowJct), .PumpFlowSolver, 0.99999) = False Then
                                            GlobalMod.JctObj(JctIndex).FlowJct = .PumpFlowSolver
                                            FlowChangeFlag = True
                                        End If
                                        If .PumpFlowSolver = 0.0 And GlobalMod.JctObj(JctIndex).SpecialConditionSolver = 0 Then
                                            ' add code to handle the case of a pump flow going to zero.  Otherwise linkages 
                                            ' aren't dropped since there are two zero flow legs with two closed junctions on each leg.  Issue occurred with 
                                            ' regression run T0641.shp. Code added here on 10/03/08
                                            GlobalMod.JctObj(JctIndex).SpecialConditionSolver = 1
                                            LegChange = True
                                        ElseIf .PumpFlowSolver <> 0.0 And GlobalMod.JctObj(JctIndex).SpecialConditionSolver = 1 Then
                                            GlobalMod.JctObj(JctIndex).SpecialConditionSolver = 0
                                            LegChange = True
                                        End If
                                    Case 3 ' series pump
                                        ' set pump series head to control value
                                        .PressureRiseSolver = GetControlParameterValue(JctIndex, NextTime, .SteadyPressureRise, -1, 0, True, False, False, 1, 0) * .NumberSeriesPumps
                                    Case 4
                                        ' set pump series head to control value
                                        .PressureRiseSolver = GetControlParameterValue(JctIndex, NextTime, .SteadyPressureRise, -1, 1, True, False, False, 1, 0) * .NumberSeriesPumps
                                End Select
                            End If
                        End With

                    Case 21 ' relief valve
                        JctRela = .JReliefValve
                        StateChangeFlag = ReliefValveStateChange(JctIndex, 0)
                        If StateChangeFlag = True Then
                            ' For relief valves the pairing is ValveState 0 with ModelStatus 7 and
                            ' ValveState 1 with ModelStatus 0.
                            Select Case JctRela.ValveState
                                Case 1
                                    JctRela.ValveState = 0
                                    GlobalMod.JctObj(JctIndex).ModelStatus = 7

                                Case 0
                                    ' switch valve state
                                    JctRela.ValveState = 1
                                    GlobalMod.JctObj(JctIndex).ModelStatus = 0

                                    PipeIndex = GlobalMod.JctObj(JctIndex).PipeIndex(1)
                                    ' Only an exit-type relief valve with CrackPressureType 1
                                    ' takes its back pressure, converted from its stored units, as
                                    ' the output pressure.
                                    If Is_Exit_Type(JctIndex) = True Then
                                        Select Case JctRela.CrackPressureType
                                            Case 1
                                                GlobalMod.JctObj(JctIndex).OutputPressureStag = UNITS.ConvertPressure(JctRela.BackPressure, JctRela.BackPressureUnits, "", -1)
                                        End Select
                                    End If
                            End Select
                        End If
                        JctRela = Nothing

                    Case 2 ' tank
                        StateChangeFlag = False
                        ' StateChangeFlag is cleared before the call, so this tank starts from
                        ' False whatever an earlier junction left in it. StopTimeStep is used only
                        ' by this call.
                        TransientUpdateTank(JctIndex, CurrentTime, CurrentTimeStep, NextTime, TankChangeFlag, StateChangeFlag, LegChange, StopTimeStep)

                    Case 16 ' spray
                        JctSpray = .JSpray
                        If JctSpray.TransientExists Then
                            ' The previous CdASolver is kept in LastCdA before the control value
                            ' replaces it.
                            JctSpray.LastCdA = JctSpray.CdASolver
                            Select Case JctSpray.LossType
                                Case 0 ' Loss coefficient proportional to spray valve opening
                                    JctSpray.CdASolver = GetControlParameterValue(JctIndex, NextTime, JctSpray.SteadyCdA, -1, -1, False, False, False, 1, 0)
                            End Select
                            If JctSpray.CdASolver > 0.0 Then
                                Q1 = 1 / (2 * JctSpray.CdASolver ^ 2 * GetRhoAtSprayJct(JctIndex) * 32.17404 / 0.0069444438888889)
                            End If
                            ' Both state flips set JunctionMinorLossChangeFlag, so the pass after
                            ' the remap revisits this spray. A closed spray is marked with RSpray
                            ' -1.0.
                            If JctSpray.CdASolver > 0.0 And GlobalMod.JctObj(JctIndex).SpecialConditionSolver = 1 Then
                                GlobalMod.JctObj(JctIndex).SpecialConditionSolver = 0
                                LegChange = True ' added 06/30/08
                                SprayChangeFlag = True
                                JunctionMinorLossChangeFlag(JctIndex) = True
                                JctSpray.RSpray = Q1
                            ElseIf JctSpray.CdASolver <= 0.0 And GlobalMod.JctObj(JctIndex).SpecialConditionSolver = 0 Then
                                GlobalMod.JctObj(JctIndex).SpecialConditionSolver = 1
                                LegChange = True ' added 06/30/08
                                SprayChangeFlag = True
                                JunctionMinorLossChangeFlag(JctIndex) = True
                                JctSpray.RSpray = -1.0
                            ElseIf Len(GlobalMod.JctObj(JctIndex).JctClosedBy) > 0 Then
                                JctSpray.RSpray = -1.0
                            ElseIf JctSpray.CdASolver > 0.0 And GlobalMod.JctObj(JctIndex).SpecialConditionSolver = 0 Then
                                JctSpray.RSpray = Q1
                            Else
                                JctSpray.RSpray = -1.0
                            End If
                        End If
                        JctSpray = Nothing

                    Case 27 ' three way valve
                        V3Valve = .JThreeWayValve
                        If V3Valve.TransientExists Then

                            V3Valve.SetSolverLossValue(GetControlParameterValue(JctIndex, NextTime, 0, -1, -1, False, False, False, 1, 0))
                            ' save number of zero area paths in junction
                            IntValue = GlobalMod.JctObj(JctIndex).SpecialConditionSolver

                            ' update zero area numerical solver value if required
                            If V3Valve.Cv1Solver = 0.0 And V3Valve.Cv2Solver = 0.0 Then
                                ' SpecialConditionSolver encodes which paths have zero Cv: 1 means
                                ' both, 3 means path 1, 4 means path 2, and 0 means neither.
                                ' IntValue holds the code from before this step, so the network is
                                ' remapped only when the code actually changes.
                                GlobalMod.JctObj(JctIndex).SpecialConditionSolver = 1  ' number zero area paths at junction is two
                            ElseIf V3Valve.Cv1Solver = 0.0 Then
                                GlobalMod.JctObj(JctIndex).SpecialConditionSolver = 3
                            ElseIf V3Valve.Cv2Solver = 0.0 Then
                                GlobalMod.JctObj(JctIndex).SpecialConditionSolver = 4
                            Else
                                GlobalMod.JctObj(JctIndex).SpecialConditionSolver = 0  ' number zero area paths at junction is zero
                            End If

                            ' now determine if leg change flag needs to be set
                            If GlobalMod.JctObj(JctIndex).SpecialConditionSolver <> IntValue Then
                                LegChange = True ' added 06/30/08
                            End If
                        End If
                        V3Valve = Nothing
                End Select
                ' StatusChgFlag only ever goes from False to True. Once any check valve, relief
                ' valve or tank reports a state change, the full remap branch below runs for the
                ' whole network. StateChangeFlag is not reset for junction types that never assign
                ' it, but a carried True cannot alter the result, since the OR is already sticky.
                StatusChgFlag = StatusChgFlag Or StateChangeFlag
                ' call transient update for each JctObj class object
                .TransientUpdate()
            End With
        Next

        ' if leg flag is set then map flow network
        If LegChange Or StatusChgFlag Then

            ' add code here to reset CLOSEDBY entries to empty string
            ' These entries must be reset prior to calling the solver2 subroutine
            ' to avoid unpredictable results.  Code added here 6/3/09
            ClearClosedByFlags()


            ' The order matters here. FindKnownFlowInLeg is called after DetermineLegStatus, so
            ' the legtypeSet test sees this step's leg types. MapKnownFlows runs last, after choke
            ' status has been cleared.
            SetModelStatus(False, False, False)
            SetModelStatus(True, False, True)
            DetermineLegStatus(False)
            ChkConfig(False)
            ResetControlledDischargePressureJcts()
            For CheckLegNumber = 1 To NumSolverLegObjs
                If SolverLegObj(CheckLegNumber).LegType = CLegObject.legtypeEnum.legtypeSet Then
                    SolverLegObj(CheckLegNumber).FlowLeg = FindKnownFlowInLeg(CheckLegNumber)
                End If
            Next CheckLegNumber
            Call ClearChokeStatus()
            MapKnownFlows(CalledDuringTankUpdate)

            ' check for dynamic change in pump curves
            If COMPDATA.NumberOfComponentTypes(17) + COMPDATA.NumberOfComponentTypes(18) > 0 Then
                Call UpdatePumpDPArrays()
            End If
        Else
            ' With no state or leg change, leg status is still refreshed every step before the
            ' known values are mapped.
            DetermineLegStatus(False)

            If FlowChangeFlag = True Then

                ' reinitialize flows in all leg objectss to 0.0 unless in a dead end leg then map flow group flows
                For CheckLegNumber = 1 To NumSolverLegObjs
                    If SolverLegObj(CheckLegNumber).LegType = CLegObject.legtypeEnum.legtypeSet Then
                        SolverLegObj(CheckLegNumber).FlowLeg = FindKnownFlowInLeg(CheckLegNumber)
                    End If
                Next CheckLegNumber
                ClearChokeStatus()

                ' if here then reset all leg types that are not set to "variable" (initially set to 
                ' "sumdeps" in subroutine DetermineLegStatus), to protect from case where all set legs at
                ' a junction is reduced in the legs reduced subroutine in Solver call.
                ClearSumDependentLegTypes()
            End If

            ' if here then reset all controlled pressure junctions that also have a control valve at junction
            If PrChgFlag = True Then
                ResetControlledDischargePressureJcts()
            End If

            ' Map known flows and pressures to legs
            MapKnownFlows(CalledDuringTankUpdate)

            ' Map flows to flow groups
            MapFlowGroups()

            ' map pressures to flow groups
            CheckFlowGroupsForPressures()
        End If

        ' Only sprays that flipped state this step are revisited. Where the junction has an
        ' equation number, only a positive RSpray is scaled by DesignFactor, so the -1.0 closed
        ' marker stays unchanged. Otherwise the spray's exit pressure is copied to the output
        ' pressure.
        If SprayChangeFlag = True Then
            For JctIndex = 1 To GlobalMod.MaxJctIndex
                If GlobalMod.JctObj(JctIndex).JctType = 16 And JunctionMinorLossChangeFlag(JctIndex) = True Then
                    JctSpray = GlobalMod.JctObj(JctIndex).JSpray
                    If GlobalMod.JctObj(JctIndex).JctEqnNumber <> 0 Then
                        If JctSpray.RSpray > 0.0 Then
                            JctSpray.RSpray = JctSpray.RSpray * GlobalMod.JctObj(JctIndex).DesignFactor
                        End If
                    Else    ' control code
                        GlobalMod.JctObj(JctIndex).OutputPressureStag = JctSpray.ExitPressureSolver
                    End If
                    JctSpray = Nothing
                End If
            Next JctIndex
        End If

    End Sub

#End Region

End Module
