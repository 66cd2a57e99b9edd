' Updates solver state between solution passes for several junction kinds, reading and writing the
' shared JctObj, PipeObj and SolverLegObj tables. Valve curves become an effective flow area and
' orifice loss factor, and compressor efficiency and power are refreshed from speed-scaled curves.
' Leg flows next to certain compressors and control valves are recomputed and pushed to their
' pipes. Two balance routines derive the flows of choke-dependent legs and of direct or indirect
' dependent legs from the signed flows of neighbouring legs at a junction, repeating until a pass
' changes nothing. The heat-exchanger routine updates outlet thermodynamic state by exchanger
' type, either for one junction with caller-supplied inlet state or for every heat exchanger using
' pipe outputs.
Partial Module SOLVMOD2

    ''' <summary>
    ''' Acts only on type 8 junctions whose valve has SpecialLossType with LossType 0. For each it
    ''' sets the valve's effective area, stores an orifice K factor in JctConstant(j, 0), and lowers
    ''' a choke status of 3 or more on the related leg to CHOKED_REGULAR.
    ''' </summary>
    Friend Sub UpdateSpecialValveLosses()

        'calculates loss coefficient for special valves that specify loss using valve curve
        'given pressure ratio (exit pressure stagnation/entrance pressure stagnation)

        Dim j, n, p0, p2 As Short
        Dim p1 As Double
        Dim CurveFitConsts(4) As Single
        Dim NewPressureRatio, OldPressureRatio As Double
        Dim PolyRoot As Double
        Dim Gamma As Double
        Dim e As Double
        Dim FlowLeg As Short

        ' Nothing is done unless the global SpecialValveCurve flag is set.
        If SpecialValveCurve = False Then Exit Sub

        For j = 1 To MaxJctIndex
            With GlobalMod.JctObj(j)
                If .JctType = 8 Then
                    p0 = .PipeIndex(1)
                    If .JValve.SpecialLossType And .JValve.LossType = 0 Then
                        ' The downstream stagnation pressure comes from the junction itself when
                        ' it is an exit type, otherwise from the first end of the second pipe.
                        If Is_Exit_Type(j) Then
                            p1 = .OutputPressureStag
                        Else
                            p2 = .PipeIndex(2)
                            p1 = PipeObj(p2).OutputPressureStag(1)
                        End If
                        With GlobalMod.PipeObj(p0)
                            ' Ratio of the first pipe's stagnation pressure at its second end to
                            ' the downstream value; for example 150 over 100 gives 1.5, which
                            ' takes the curve branch below.
                            OldPressureRatio = .OutputPressureStag(2) / p1
                            NewPressureRatio = .OutputRg(2)
                            e = .OutputZ(2)
                            Gamma = .OutputGamma(2)
                        End With
                        ' A ratio of 1 or less means no drop from the first pipe to the downstream
                        ' side, so the area is set to zero instead of solving the curve.
                        If OldPressureRatio > 1.0 Then
                            'form polynomial to root find
                            For n = 0 To 4
                                ' The five curve constants, indices 0 to 4, are copied into a
                                ' Single array, which is the form FindPolynomialRoot is called
                                ' with.
                                CurveFitConsts(n) = .JValve.CurveFitConstant(n)
                            Next n
                            PolyRoot = CommonNumbers.FindPolynomialRoot(CurveFitConsts, OldPressureRatio)
                            ' The area is the root divided by the pressure ratio and by
                            ' MachFunction evaluated at 1.0 with the first pipe's second-end
                            ' gamma, OutputZ and OutputRg values; Abs keeps the result
                            ' non-negative whatever the sign of the root.
                            .CdASolverSet(Math.Abs(PolyRoot / OldPressureRatio / MachFunction(1.0, Gamma, e, NewPressureRatio)))
                        Else
                            ' need zero area
                            .CdASolverSet(0.0)
                        End If
                        'calculate k factor
                        SolveMod.JctConstant(j, 0) = FindKFactorOrifice(j, PipeObj(p0).OutputFlowPipe, p0)
                        ' Exit-type valves use their first leg, others the leg the junction lies
                        ' in; a leg index of 0 or less skips the choke adjustment.
                        If Is_Exit_Type(j) Then
                            FlowLeg = .LegsAtJct(1)
                        Else
                            FlowLeg = .JctInWhichLeg
                        End If
                        If FlowLeg > 0 Then
                            ' Statuses of 3 or above drop to CHOKED_REGULAR; lower statuses,
                            ' including unchoked, are left as they are.
                            If SolverLegObj(FlowLeg).ChokeStatus >= 3 Then
                                SolverLegObj(FlowLeg).ChokeStatus = GlobalMod.ChokeParams.CHOKED_REGULAR
                                'unlock choke regular if choked
                            End If
                        End If
                    End If
                End If
            End With
        Next j
    End Sub 'UpdateSpecialValveLosses
    ''' <summary>
    ''' Refreshes the pump's IdealPower, EfficiencyDecimal and PowerBtups for one junction.
    ''' Curve-based efficiency applies only when ThermalEffType is 2: PumpType 0 then uses the flow
    ''' and power curves at the current speed, and any other PumpType takes the nominal efficiency.
    ''' </summary>
    Friend Sub UpdateCompressorEfficiency(ByRef jct As Integer)

        'updates compressor efficiency after compressor performance solution
        'if using speed efficiency curves

        Dim CurrentSpeed As Single
        Dim CompEff As Single 'compressor efficiency (user input)
        Dim MdotPump As Double
        Dim IdealPower As Double
        Dim GasDensityPump As Single
        Dim LegNum As Integer
        Dim PipeNum As Integer
        Dim CompInLeg As Integer

        With JctObj(jct).JPump
            PipeNum = GlobalMod.JctObj(jct).PipeIndex(1)

            ' Ideal power is recomputed first because both the efficiency-from-power branch and
            ' the final power calculation divide with it.
            .IdealPower = CalcCompressorIdealPower(jct, True, 0.0)

            ' The current speed scales both the curve flow and the curve power in the branch
            ' below.
            CurrentSpeed = SolveMod.GetPumpSpeed(jct, False) 'get current speed

            'Test for user defined efficiency
            If .ThermalEffType = 2 Then
                Dim Units As Integer
                Dim Conversion1 As Double
                If .PumpType = 0 Then
                    CompInLeg = GlobalMod.PipeObj(PipeNum).PipeInWhichLeg
                    GasDensityPump = GlobalMod.PipeObj(PipeNum).OutputRhoStatic(2)
                    ' A static density of zero or less at the first pipe's second end is replaced
                    ' by one computed from pressure and temperature, since density is a divisor
                    ' just below.
                    If GasDensityPump <= 0 Then
                        GasDensityPump = DensityFromPT(PipeNum, 2)
                    End If
                    ' FlowType 1 converts the leg's mass flow into the curve's mass units; any
                    ' other type turns it into volume flow by dividing by density before unit
                    ' conversion.
                    If .FlowType = 1 Then
                        MdotPump = SolveMod.SolverLegObj(CompInLeg).FlowLeg _
                                    * CodeBase.UNITS.Convert_from_lbm_s(.FlowUnits)

                    Else
                        MdotPump = (SolveMod.SolverLegObj(CompInLeg).FlowLeg _
                                    / GasDensityPump _
                                    * CodeBase.UNITS.Convert_From_CFS(.FlowUnits))
                    End If
                    'divide by speed
                    If CurrentSpeed > 0 Then MdotPump = MdotPump / CurrentSpeed
                    'factor in number of pumps in parallel
                    '10-18-95
                    MdotPump = MdotPump / .NumberParallelPumps
                    ' By here the flow has been divided by speed (when positive) and by the number
                    ' of parallel pumps, giving per-pump flow at unit speed; 10 at speed 0.5 with
                    ' 2 pumps gives 10. PowerType 0 reads a percent efficiency from the curve and
                    ' divides it by 100.
                    If .PowerType = 0 Then
                        .EfficiencyDecimal = (.CalcEfficiency(.CurrentConfig, _
                            MdotPump, GasDensityPump, False, False, True) / 100.0)
                    Else
                        'calc power based on current speed
                        .PowerBtups = CSng(.CalcPower(.CurrentConfig, MdotPump, GasDensityPump) _
                            * CodeBase.UNITS.Convert_To_Btu_p_s(.PowerUnits))

                        ' Curve power is at unit speed and is scaled by the cube of speed, the fan
                        ' affinity law; speed 0.8 gives a factor of 0.512. Efficiency then becomes
                        ' ideal power over this power, or 1 when the power is not positive.
                        .PowerBtups = CSng(.PowerBtups * (CurrentSpeed ^ 3))

                        'modify efficiency based on current speed
                        If .PowerBtups > 0 Then .EfficiencyDecimal = CSng(.IdealPower / .PowerBtups) Else .EfficiencyDecimal = 1.0
                    End If
                Else

                    ' With a user-defined efficiency and a non-zero PumpType, the nominal value is
                    ' used with no flow or speed dependence.
                    .EfficiencyDecimal = .NominalEfficiencyDecimal
                End If
            End If
            'limit efficiency to something reasonable
            If .EfficiencyDecimal = 0 Or .EfficiencyDecimal > 1.0 Then .EfficiencyDecimal = 1.0
            ' When the power curve has already set PowerBtups it is kept; otherwise power is ideal
            ' power over efficiency, so 80 at 0.8 gives 100.
            If .ThermalEffType = 2 And .PumpType = 0 And .PowerType = 1 Then
                'no need to calc power from efficiency
            Else
                .PowerBtups = CSng(.IdealPower / .EfficiencyDecimal)
            End If
        End With
    End Sub

    ''' <summary>
    ''' For type 17 pumps with PumpType 1, or ControlType 1 in control state 4, and for type 9
    ''' control valves with ValveType 2, ControlType 0 and SpecialConditionSolver 0, replaces the
    ''' flow of the junction's first two legs with FindKnownFlowInLeg and copies it to their pipes.
    ''' </summary>
    Friend Sub UpdateCompressorAndControlValveVolFlows(ByRef ChangedLegFlows As Boolean)

        'updates compressor volume flows for use in eta(speed)*eta(volume flow) efficiency calc.  Uses non-compressible formulation

        Dim ReCalcLegs As Boolean
        Dim JctCompressor As Boolean
        Dim j As Integer 'loop counter
        Dim StartingLeg, EndingLeg As Integer

        ' Reset up front so the caller sees True only when at least one qualifying junction had a
        ' leg to update.
        ChangedLegFlows = False
        For j = 1 To MaxJctIndex
            With JctObj(j)
                JctCompressor = False
                Select Case .JctType
                    Case 17
                        If .JPump.PumpType = 1 Or (.JPump.ControlType = 1 And PumpCtrlState(j) = 4) Then JctCompressor = True
                    Case 9
                        If .JControlValve.ValveType = 2 And .JControlValve.ControlType = 0 And .SpecialConditionSolver = 0 Then JctCompressor = True
                End Select
                If JctCompressor Then
                    StartingLeg = .LegsAtJct(1)
                    EndingLeg = .LegsAtJct(2)
                    ' A leg index of 0 means no leg on that side, and that side is skipped.
                    If StartingLeg > 0 Then
                        SolveMod.SolverLegObj(StartingLeg).FlowLeg = _
                            SolveMod.FindKnownFlowInLeg(StartingLeg)
                        SolveMod.TransferLegFlowToPipe(StartingLeg)
                    End If
                    If EndingLeg > 0 Then
                        SolveMod.SolverLegObj(EndingLeg).FlowLeg = _
                            SolveMod.FindKnownFlowInLeg(EndingLeg)
                        SolveMod.TransferLegFlowToPipe(EndingLeg)
                    End If
                    ' Counted as changed whenever a leg was rewritten, even if the recomputed flow
                    ' equals the old one.
                    If StartingLeg > 0 Or EndingLeg > 0 Then
                        ChangedLegFlows = True
                    End If
                End If
            End With
        Next j
    End Sub

    ''' <summary>
    ''' Derives the flows of variable legs whose junction balance is closed by choked neighbours,
    ''' marking them CHOKE_DEPENDENT, and repeats full passes until no leg's flow or dependent
    ''' status changes. Each leg's flow is held between MaxOutFlow and MaxInFlow, which start at
    ''' minus and plus 1e30 and tighten when a dependent leg is found to reach a sonic limit.
    ''' </summary>
    Friend Sub UpdateDependentChokedFlows()

        Dim i, L As Integer
        Dim ReCalc As Integer
        Dim kount As Integer
        Dim PreviousFlow() As Double
        Dim PreviousStatus() As Integer
        Dim Jct As Integer
        Dim JctLeg As Integer
        Dim flowVal As Double
        Dim MaxInFlow() As Double
        Dim MaxOutFlow() As Double
        Dim MaxPosFlow, MaxNegFlow As Double
        Dim Sing As Integer
        Dim UnChokedPointFound, minus_posFound As Boolean
        Dim FStatus As Boolean
        Dim OldFlow As Single
        Dim pp As Double
        Dim LegDP As Double
        Dim Exitype As Integer
        Dim PreviousChokeStatus As Integer
        Dim FlowRatio As Single
        Dim DependentLeg As Boolean

        ReDim PreviousFlow(NumSolverLegObjs)
        ReDim PreviousStatus(NumSolverLegObjs)
        ReDim MaxInFlow(NumSolverLegObjs)
        ReDim MaxOutFlow(NumSolverLegObjs)

        ' Flows and statuses are saved before any change so that later tests can tell whether a
        ' dependent leg's flow grew in its own direction.
        For L = 1 To NumSolverLegObjs
            PreviousFlow(L) = SolverLegObj(L).FlowLeg
            MaxInFlow(L) = 1.0E+30
            MaxOutFlow(L) = -1.0E+30

            PreviousStatus(L) = CInt(SolverLegObj(L).ChokeStatus)
        Next L

        ' clear all dependent choke status
        For L = 1 To NumSolverLegObjs
            ' Dependent status is cleared first so it is rebuilt from scratch; a leg becomes
            ' dependent again only if a balance below still requires it.
            If SolverLegObj(L).ChokeStatus = GlobalMod.ChokeParams.CHOKE_DEPENDENT Then SolverLegObj(L).ChokeStatus = GlobalMod.ChokeParams.UNCHOKED
        Next L

        ' loop for recalc as long as done is false
        ReCalc = -1
        ' ReCalc is an Integer flag with -1 for True; it starts nonzero to enter the loop, and any
        ' later assignment of True forces another full pass over the legs.
        Do While ReCalc
            ReCalc = 0
            ' loop to find variable legs which are choked
            For L = 1 To NumSolverLegObjs
                With SolverLegObj(L)
                    If .LegType = CLegObject.legtypeEnum.legtypeVariable Then
                        FStatus = False
                        minus_posFound = False
                        OldFlow = 0.0
                        ' A zero current flow gives Sing 0, which zeroes the balance result for
                        ' this leg at either end.
                        Sing = System.Math.Sign(.FlowLeg)
                        '1=positive direction 2=negative
                        For Exitype = 1 To 2
                            ' Ends with a known pressure are skipped; at the others the junction's
                            ' mass balance gives this leg's flow.
                            If IsKnownPressureAtEndOfLeg(L, Exitype) = False Then
                                Jct = SolverLegObj(L).JctIndexAtEndPoint(Exitype)
                                kount = 0
                                'k(l)*dp(l) + sum of other legs flows = -q(jct)
                                ' if one other unknown then it is this one, ok
                                If (JctObj(Jct).JctType = 1 Or JctObj(Jct).JctType = 26) And JctObj(Jct).FlowJct <> 0 Then
                                    flowVal = JctObj(Jct).FlowJct
                                ElseIf JctObj(Jct).JctType = 16 And SprayTypeJctIsOpen(Jct) Then
                                    flowVal = -JctObj(Jct).JSpray.FlowOut
                                ElseIf ReliefValveType(Jct) = 3 And SprayTypeJctIsOpen(Jct) Then
                                    flowVal = -JctObj(Jct).JReliefValve.MDotSpray
                                Else
                                    flowVal = 0.0#
                                End If
                                For i = 1 To JctObj(Jct).NumLegsAtJct
                                    JctLeg = JctObj(Jct).LegsAtJct(i)
                                    If L = JctLeg Then Continue For

                                    ' A neighbour of LegType 2 or higher counts as known when the
                                    ' junction is not a PRV or PSV and its pump control state is 4
                                    ' or less; a variable neighbour with choke status 1 or more
                                    ' also counts and raises kount; any other neighbour leaves the
                                    ' balance undetermined.
                                    If (SolverLegObj(JctLeg).LegType >= 2) And (Not JctIsPRV(Jct) And Not JctIsPSV(Jct) And PumpCtrlState(Jct) <= 4) Then
                                        flowVal = flowVal + (SolverLegObj(JctLeg).FlowLeg * Math.Sign(JctObj(Jct).LegsAtJctSigned(i)))
                                    ElseIf (SolverLegObj(JctLeg).LegType = CLegObject.legtypeEnum.legtypeVariable) And (SolverLegObj(JctLeg).ChokeStatus >= 1) Then
                                        kount = kount + 1
                                        flowVal = flowVal + (SolverLegObj(JctLeg).FlowLeg * Math.Sign(JctObj(Jct).LegsAtJctSigned(i)))
                                    Else
                                        kount = 0
                                        Exit For
                                    End If
                                Next i

                                ' The leg is solved only if at least one choked neighbour closes
                                ' the balance and its own status is below 2, so a leg choked in
                                ' its own right keeps its flow.
                                If kount > 0 And .ChokeStatus < 2 Then
                                    If .ChokeStatus = GlobalMod.ChokeParams.UNCHOKED Then
                                        .ChokeStatus = GlobalMod.ChokeParams.CHOKE_DEPENDENT
                                        ReCalc = True
                                    End If
                                    ' both a and b have dependent max or mins
                                    ' which bind each other
                                    Select Case Exitype
                                        Case 1
                                            ' At end 1 the balance is multiplied by the current
                                            ' flow sign and then clamped, so a sonic limit found
                                            ' in an earlier pass is kept.
                                            flowVal = flowVal * Sing
                                            If flowVal > MaxInFlow(L) Then flowVal = MaxInFlow(L)  ' automatically at choke point
                                            If flowVal < MaxOutFlow(L) Then flowVal = MaxOutFlow(L)

                                            .FlowLeg = flowVal

                                            OldFlow = CSng(flowVal)
                                            FStatus = True
                                        Case 2
                                            ' if E = 2 then must reverse signs
                                            ' for max inflow or outflow
                                            flowVal = -flowVal * Sing
                                            ' At end 2 the sign is reversed; if end 1 also gave a
                                            ' value the two are averaged, so 4 and 6 give 5,
                                            ' before clamping.
                                            If FStatus Then flowVal = 0.5 * (OldFlow + flowVal)
                                            If flowVal > MaxInFlow(L) Then flowVal = MaxInFlow(L)
                                            If flowVal < MaxOutFlow(L) Then flowVal = MaxOutFlow(L)

                                            .FlowLeg = flowVal

                                            minus_posFound = True
                                    End Select
                                Else
                                    ' When end 2 has no usable balance, flowVal returns to the
                                    ' end-1 value so the ratio test below compares against the
                                    ' flow actually set.
                                    If FStatus Then flowVal = OldFlow
                                End If
                            End If
                        Next Exitype

                        ' transfer flow to pipe
                        If FStatus Or minus_posFound Then
                            ' set dependent status
                            ' dependent if positive direction and greater flow
                            ' or negative direction and smaller flow

                            If ((.ChokeStatus = GlobalMod.ChokeParams.CHOKE_DEPENDENT) And (.FlowLeg > 0 And .FlowLeg > PreviousFlow(L)) _
                            Or .FlowLeg < 0 And .FlowLeg < PreviousFlow(L)) AndAlso (.FlowLeg < MaxInFlow(L) And .FlowLeg > MaxOutFlow(L)) Then
                                ' possible another iteration necessary
                                LegCalcKnownMdot(L, .FlowLeg, LegDP, UnChokedPointFound, 0, SONIC_MACH_NUMBER, True)
                                ' This block runs for a dependent leg moving further positive, or
                                ' for any leg moving further negative, while inside its bounds
                                ' (And binds tighter than Or). LegCalcKnownMdot sets
                                ' UnChokedPointFound, and only when it is set is a flow limit
                                ' derived.
                                If UnChokedPointFound Then

                                    PreviousChokeStatus = CInt(.ChokeStatus)

                                    ' The sign of the value from LegCalcKnownDP picks which bound
                                    ' to tighten; the bound becomes SONIC_MACH_NUMBER times that
                                    ' value, and a leg at status 2 or more is moved onto it.
                                    pp = LegCalcKnownDP(L)
                                    ' set maxinflow or maxoutflow based on flow direction in leg
                                    ' (conservative, should't need to - but covers accuracy
                                    ' possibility in what actually dependent leg is - incorrect area!)
                                    '   if mdot, set flow to maxflow also!!!!!
                                    If .ChokeStatus >= 2 Then .FlowLeg = SONIC_MACH_NUMBER * pp
                                    If pp > 0 Then
                                        MaxInFlow(L) = SONIC_MACH_NUMBER * pp
                                    Else
                                        MaxOutFlow(L) = SONIC_MACH_NUMBER * pp
                                    End If
                                    'leave in highest choke state
                                    If PreviousChokeStatus >= CInt(.ChokeStatus) Then
                                        ' The higher of the status before and after these calls is
                                        ' kept.
                                        .ChokeStatus = CType(PreviousChokeStatus, CodeBase.GlobalMod.ChokeParams)
                                    End If
                                End If
                            End If

                            ' FlowRatio compares the balance value with the leg flow after
                            ' bounding, inverted when below 1 so a change in either direction
                            ' counts; 10 against 9.9 gives about 1.0101, above 1.00001, so another
                            ' pass is forced. A zero on either side gives 0 and forces nothing.
                            If .FlowLeg <> 0 Then
                                FlowRatio = CSng(Math.Abs((flowVal / .FlowLeg)))
                            Else
                                FlowRatio = 0.0
                            End If

                            If FlowRatio < 1 And FlowRatio <> 0 Then FlowRatio = 1 / FlowRatio
                            If FlowRatio > 1.00001 Then
                                ReCalc = True
                                ' try another iteration
                            End If
                            ' The leg flow is copied to its pipes whenever either end was solved,
                            ' even when no further pass is needed.
                            TransferLegFlowToPipe(L)
                        End If

                        ' A leg still marked dependent but with neither end solvable is returned
                        ' to UNCHOKED, and a new pass is forced.
                        If Not FStatus And Not minus_posFound And .ChokeStatus = GlobalMod.ChokeParams.CHOKE_DEPENDENT Then
                            .ChokeStatus = GlobalMod.ChokeParams.UNCHOKED
                            ReCalc = True
                        End If
                    End If
                End With
            Next L
        Loop
    End Sub

    ''' <summary>
    ''' Fills in the flows of dependent legs. InterconnectLeg marks legs with a known flow: -1 for
    ''' non-dependent legs and 0 for dependent ones until solved. Direct dependents are resolved
    ''' first, then indirect ones, each in repeated passes until a pass resolves nothing.
    ''' </summary>
    Private Sub UpdateDependentFlows()

        ' updates all dependent legs (direct and indirect)

        Dim TheresAnInterconnectedLeg As Short
        Dim LastReCalc As Short
        Dim JctNum As Short
        Dim LnumA As Short
        Dim PTEMP As Double
        Dim Sing As Short
        Dim NeedsCalculation As Short
        Dim i, Exit_Type, J As Short

        Dim TransferredFlowLeg, InterconnectLeg() As Short

        ReDim InterconnectLeg(NumSolverLegObjs)

        ' first find all dependent legs whose flow is simply equal to an
        ' another leg

        TheresAnInterconnectedLeg = 0

        For i = 1 To NumSolverLegObjs
            If (SolverLegObj(i).LegType = CLegObject.legtypeEnum.legtypeDependentDirect) Or (SolverLegObj(i).LegType = CLegObject.legtypeEnum.legtypeDependentIndirect) Then
                InterconnectLeg(i) = 0
                TheresAnInterconnectedLeg = True
            Else
                InterconnectLeg(i) = True
            End If
        Next i
        ' Nothing to do when no leg is dependent.
        If Not TheresAnInterconnectedLeg Then Exit Sub
        LastReCalc = True
        ' Legs whose source never becomes known keep their previous flow once a pass makes no
        ' change.
        Do While LastReCalc
            LastReCalc = False
            For i = 1 To NumSolverLegObjs
                With SolverLegObj(i)
                    ' A direct dependent copies the flow of the other leg at a PRV on its last
                    ' junction, a PSV on its first, a discharge-pressure-controlled pump on its
                    ' last, or a suction-pressure-controlled pump on its first, checked in that
                    ' order.
                    If .LegType = CLegObject.legtypeEnum.legtypeDependentDirect And InterconnectLeg(i) = False Then
                        If JctIsPRV(.LastJctIndex) Then
                            TransferredFlowLeg = GlobalMod.JctObj(.LastJctIndex).LegsAtJct(1)
                            ' The other leg is whichever of the junction's first two legs is not
                            ' this one.
                            If TransferredFlowLeg = i Then TransferredFlowLeg = GlobalMod.JctObj(.LastJctIndex).LegsAtJct(2)
                        Else
                            If JctIsPSV(.FirstJctIndex) Then
                                TransferredFlowLeg = GlobalMod.JctObj(.FirstJctIndex).LegsAtJct(1)
                                If TransferredFlowLeg = i Then TransferredFlowLeg = GlobalMod.JctObj(.FirstJctIndex).LegsAtJct(2)
                            Else
                                If JctIsControlDischargePressurePump(.LastJctIndex) Then
                                    TransferredFlowLeg = GlobalMod.JctObj(.LastJctIndex).LegsAtJct(1)
                                    If TransferredFlowLeg = i Then TransferredFlowLeg = GlobalMod.JctObj(.LastJctIndex).LegsAtJct(2)
                                Else
                                    If JctIsControlSuctionPressurePump(.FirstJctIndex) Then
                                        TransferredFlowLeg = GlobalMod.JctObj(.FirstJctIndex).LegsAtJct(1)
                                        If TransferredFlowLeg = i Then TransferredFlowLeg = GlobalMod.JctObj(.FirstJctIndex).LegsAtJct(2)
                                    Else
                                        TransferredFlowLeg = 0
                                    End If
                                End If
                            End If
                        End If
                        If TransferredFlowLeg > 0 Then
                            ' The source is used only once its flow is settled: it is not a direct
                            ' dependent, or it is one already resolved, so a chain of direct
                            ' dependents resolves over successive passes.
                            If (SolverLegObj(TransferredFlowLeg).LegType <> CLegObject.legtypeEnum.legtypeDependentDirect) Or ((SolverLegObj(TransferredFlowLeg).LegType = CLegObject.legtypeEnum.legtypeDependentDirect) And (InterconnectLeg(TransferredFlowLeg) = True)) Then
                                .FlowLeg = SolverLegObj(TransferredFlowLeg).FlowLeg
                                InterconnectLeg(i) = True
                                ' Any resolution forces another pass so that legs relying on this
                                ' one can be picked up.
                                LastReCalc = True
                            End If
                        End If
                    End If
                End With
            Next i
        Loop

        ' for legs which are related to a junction but not directly the
        ' result of controls

        LastReCalc = True
        Do While LastReCalc
            LastReCalc = False
            For i = 1 To NumSolverLegObjs
                With SolverLegObj(i)
                    ' An indirect dependent is solved from the mass balance at end 1, or at end 2
                    ' if end 1 cannot close.
                    If .LegType = CLegObject.legtypeEnum.legtypeDependentIndirect And InterconnectLeg(i) = False Then
                        Exit_Type = 1
                        Do
                            JctNum = .JctIndexAtEndPoint(Exit_Type)
                            NeedsCalculation = -1
                            With GlobalMod.JctObj(JctNum)
                                ' Type 2 and 4 junctions, and type 16 or 26 junctions with
                                ' SpecialCondition 0, are never used for the balance at that end.
                                If .JctType = 16 And .SpecialCondition = 0 Then
                                    NeedsCalculation = 0
                                ElseIf .JctType = 2 Then
                                    NeedsCalculation = 0
                                ElseIf .JctType = 4 Then
                                    NeedsCalculation = 0
                                ElseIf .JctType = 26 And .SpecialCondition = 0 Then
                                    NeedsCalculation = 0
                                End If
                            End With
                            If NeedsCalculation Then
                                ' A set flow at a type 1 junction seeds the balance.
                                If (JctObj(JctNum).JctType = 1) And JctObj(JctNum).FlowJct <> 0 Then
                                    PTEMP = JctObj(JctNum).FlowJct
                                Else
                                    PTEMP = 0
                                End If
                                Sing = 1
                                For J = 1 To JctObj(JctNum).NumLegsAtJct
                                    LnumA = JctObj(JctNum).LegsAtJct(J)
                                    ' This leg's own entry supplies only its sign at the junction.
                                    If i = LnumA Then
                                        Sing = System.Math.Sign(JctObj(JctNum).LegsAtJctSigned(J))
                                    ElseIf InterconnectLeg(LnumA) Then
                                        ' Known neighbours must be LegType 2 or higher but not
                                        ' topping legs, at a junction that is not a PRV or PSV and
                                        ' has pump control state 4 or less; otherwise, or if any
                                        ' neighbour is still unknown, this end is abandoned.
                                        If (SolverLegObj(LnumA).LegType >= 2) And (SolverLegObj(LnumA).LegType <> CLegObject.legtypeEnum.legtypeTopping) And (JctIsPRV(JctNum) = False And JctIsPSV(JctNum) = False And PumpCtrlState(JctNum) <= 4) Then
                                            PTEMP = PTEMP + (SolverLegObj(LnumA).FlowLeg * Math.Sign(JctObj(JctNum).LegsAtJctSigned(J)))
                                        Else
                                            NeedsCalculation = 0
                                            Exit For
                                        End If
                                    Else
                                        NeedsCalculation = 0
                                        Exit For
                                    End If
                                Next J
                                ' The leg flow is the negated signed sum times this leg's sign;
                                ' with no junction flow and neighbours at +3 and -1 on a leg
                                ' signed +1, PTEMP is 2 and the flow becomes -2.
                                If NeedsCalculation Then
                                    ' actually there is enough known to calc leg
                                    .FlowLeg = PTEMP * -Sing
                                    InterconnectLeg(i) = True
                                    LastReCalc = True
                                    ' Leaving after the first end that solves keeps end 2 from
                                    ' overwriting the result.
                                    Exit Do
                                End If
                            End If
                            Exit_Type = Exit_Type + 1
                        Loop While Exit_Type <= 2
                    End If
                End With
            Next i
        Loop
    End Sub 'UpdateDependentFlows
    ''' <summary>
    ''' Stores the JctIsDynamicMixture result in each junction's IsDynamicMixture flag for junctions
    ''' 1 to MaxJctIndex.
    ''' </summary>
    Friend Sub UpdateDynamicMixtureFlags()
        Dim i As Integer
        For i = 1 To MaxJctIndex

            JctObj(i).IsDynamicMixture = JctIsDynamicMixture(i)
        Next i
    End Sub

    ''' <summary>
    ''' Updates the outlet state of type 15 heat-exchanger junctions by HexType and stores the heat
    ''' rate in HeatRateSolver. With JctIndex 0 every junction up to MaxJctIndex is scanned and
    ''' inlet state is read from the inlet pipe; otherwise only that junction is handled, starting
    ''' from the caller's ByRef inlet values, which are overwritten with the outlet state.
    ''' </summary>
    Friend Sub CalcHeatExchangerConditions_Arrow(ByRef JctIndex As Integer, ByVal Pipe As Integer, _
                                                 ByVal mdot1 As Double, ByRef Po1 As Double, _
                                            ByRef To1 As Double, ByRef Ho1 As Double, _
                                                 ByRef P1 As Double, ByRef T1 As Double, _
                                                 ByRef M1 As Double, ByRef Z1 As Double, ByRef GAMMA As Double)

        'heat exchanger may be one of the following:
        '0 = heat rate specified by user
        '1 = variable inlet conditions(follows arrow temperature model)

        Dim dh, C1, EXPON, VALU, hdia, CC, StagnationTemperature As Double
        Dim c27 As Integer
        Dim CX As Single
        Dim Heat As Single
        Dim ThermHex As CodeBase.CJctHeatExch
        Dim TTHOLD, TCUR, PAVG, TAVG As Double
        Dim TPREV As Single
        Dim PStagnation As Double
        Dim HexEffectiveness, HexArea, HEXU As Single
        Dim StSpecificHeat As Single
        Dim Exittype As Integer
        Dim NumHexPipes As Integer
        Dim Pipe2 As Integer
        Dim TWO_TOL As Single
        Dim Loops As Long
        Dim FlowRate, SpecificHeat As Single
        Dim iter_t, Iteration_Index As Integer
        Dim IS_STATICPINPUT As Boolean
        Dim PhaseNumber As Integer
        Dim JctNum, FromJctPipeEndNum, toJctPipeEndNum, JBEG, JEND As Integer
        Dim mw, VG, FR, DE As Double
        Dim HoNew As Double
        Dim Zpo As Double
        Dim ToWall As Double
        Dim Thickness As Single
        Dim GammaStagnation As Double
        Dim PressureRatio, TempMach As Double
        Dim PStagnationQuestion As Double
        Dim z, PToFindZ As Double

        If JctIndex = 0 Then
            JBEG = 1
            JEND = MaxJctIndex
        Else
            JBEG = JctIndex
            JEND = JctIndex
        End If

        ' A Pipe argument of 0 means no property pipe was given; each junction then uses its
        ' second-side pipe, Pipe2, for property calls.
        If Pipe Then IS_STATICPINPUT = False Else IS_STATICPINPUT = True

        TWO_TOL = 0.0001

        Loops = 500

        For JctNum = JBEG To JEND
            If JctObj(JctNum).JctType = 15 Then
                ' Exittype holds a pipe number: the junction's first pipe, swapped with the second
                ' when the first pipe's flow is negative, so flow direction decides which pipe
                ' supplies inlet data.
                Exittype = JctObj(JctNum).PipeIndex(1)
                Pipe2 = JctObj(JctNum).PipeIndex(2)

                If PipeObj(Exittype).OutputFlowPipe < 0 Then
                    Exittype = JctObj(JctNum).PipeIndex(2)
                    Pipe2 = JctObj(JctNum).PipeIndex(1)
                End If

                ' End number of that pipe at this junction, used to read its outputs on the
                ' junction side.
                FromJctPipeEndNum = CodeBase.SolveMod.FindPipeEndpoint(Exittype, JctNum)

                If IS_STATICPINPUT Then Pipe = Pipe2

                ' Inlet values are reloaded from the pipe only when scanning all junctions.
                If JctIndex = 0 Then
                    mdot1 = PipeObj(Exittype).OutputFlowPipe
                    Ho1 = PipeObj(Exittype).OutputEnthalpyStag(FromJctPipeEndNum)
                    Po1 = PipeObj(Exittype).OutputPressureStag(FromJctPipeEndNum)
                    P1 = PipeObj(Exittype).OutputPressureStatic(FromJctPipeEndNum)
                    To1 = PipeObj(Exittype).OutputTemperatureStag(FromJctPipeEndNum)
                    T1 = PipeObj(Exittype).OutputTemperatureStatic(FromJctPipeEndNum)
                End If

                ' Junctions with SpecialConditionSolver 2 are skipped entirely, leaving
                ' HeatRateSolver unchanged.
                If JctObj(JctNum).SpecialConditionSolver = 2 Then
                    'check for special condition
                    GoTo NextJunction
                End If

                ThermHex = JctObj(JctNum).JHeatExch
                With ThermHex
                    ' The flow magnitude is used, and a zero flow skips the junction so the Heat /
                    ' mdot1 divisions below cannot divide by zero.
                    mdot1 = System.Math.Abs(mdot1)
                    If mdot1 = 0 Then GoTo NextJunction
                    ' A section count below 1 is taken from the solution-wide default.
                    If .NumThermalHexSections < 1 Then
                        .NumThermalHexSections = COMPDATA.SolutionData.NumHEXThermSections
                    End If
                    'add thermal calcs to variable leg
                    NumHexPipes = 1
                    Select Case .HexType

                        Case 0
                            'easiest is when heat rate is known
                            NumHexPipes = .NumThermalHexSections
                            ' A known heat rate, scaled by the design factor, is added as Heat /
                            ' mdot1 to stagnation enthalpy; 50 at a flow of 2 raises it by 25. The
                            ' property call then rebuilds the other ByRef values from enthalpy and
                            ' stagnation pressure.
                            Heat = CSng(.HexHeatRate * .DesignFactorHeatTransfer)
                            Ho1 = Ho1 + Heat / mdot1
                            CalcProp_Known_Ho_Po(Pipe, mdot1, Po1, To1, Ho1, P1, T1, M1, Z1, GAMMA)
                        Case 7
                            'known out temperature
                            NumHexPipes = .NumThermalHexSections
                            ' Known discharge static temperature, passed through TemperatureLimit
                            ' before the properties are found.
                            T1 = .DischargeTemperatureR
                            T1 = CodeBase.SolveMod.TemperatureLimit(T1)
                            CalcProp_Known_T_Po(Pipe, mdot1, Po1, To1, Ho1, P1, T1, M1, Z1, GAMMA)

                        Case 8 'To(R) known
                            NumHexPipes = .NumThermalHexSections
                            ' Types 8 and 10 fix stagnation temperature, either directly or as
                            ' inlet plus rise times design factor; 500 plus 20 at factor 1.5 gives
                            ' 530.
                            To1 = .DischargeTemperatureR
                            To1 = CodeBase.SolveMod.TemperatureLimit(To1)
                            CalcProp_Known_To_Po(Pipe, mdot1, Po1, To1, Ho1, P1, T1, M1, Z1, GAMMA)

                        Case 10 'delta To(R) known
                            NumHexPipes = .NumThermalHexSections
                            'temperatureRise is in solver units therefore use the OUTPUTTemperatureRiseR value set by validate
                            To1 = To1 + .TemperatureRiseR * .DesignFactorHeatTransfer
                            To1 = CodeBase.SolveMod.TemperatureLimit(To1)
                            CalcProp_Known_To_Po(Pipe, mdot1, Po1, To1, Ho1, P1, T1, M1, Z1, GAMMA)


                        Case 11 'delta Ho known
                            NumHexPipes = .NumThermalHexSections
                            ' The enthalpy rise is scaled by the design factor, and the reported
                            ' heat is that scaled rise times the flow.
                            Ho1 = Ho1 + .EnthalpyRise * .DesignFactorHeatTransfer
                            CalcProp_Known_Ho_Po(Pipe, mdot1, Po1, To1, Ho1, P1, T1, M1, Z1, GAMMA)
                            Heat = CSng(.EnthalpyRise * mdot1 * .DesignFactorHeatTransfer)
                        Case 12  'using heat transfer curve given to calculate qdot based on mdot (incompressible)

                            NumHexPipes = .NumThermalHexSections
                            'determine input flow type
                            If .HeatRateFlowType = 0 Then
                                'flow curve vs. density
                                DE = DensityFromPT(Exittype, FromJctPipeEndNum)
                                ' HeatRateFlowType 0 evaluates the curve against volume flow, mass
                                ' flow over density at the inlet pipe end; type 1 uses mass flow
                                ' directly.
                                FR = mdot1 / DE
                                VG = FR

                            ElseIf .HeatRateFlowType = 1 Then
                                'flow curve vs. mass flow
                                VG = mdot1

                            End If
                            'determine input curve fit type
                            If .HeatRateCurveFitType = 1 Then
                                'using equation
                                Heat = 0.0#
                                ' The equation form sums constant k times VG to the power k;
                                ' constants 10 and 2 with VG 5 give 20.
                                For c27 = 0 To .NumHeatRateCurveFitConsts - 1
                                    Heat = Heat + .HeatRateCurveFitConstantSolver(c27) * VG ^ c27
                                Next c27
                            ElseIf .HeatRateCurveFitType = 2 Then
                                'using join of points on a curve
                                iter_t = COMPDATA.RawDataManager.GetDataSetIndex(.HeatRateRawDataFileName)
                                ' Curve data are interpolated at VG from the named raw data set;
                                ' an index of 0 or less leaves Heat at its previous value.
                                If iter_t > 0 Then
                                    Heat = COMPDATA.RawDataManager(iter_t).GetInterpolatedValueSolverUnits(CSng(VG), 1, True, 0, False, False, False)
                                End If
                            End If
                            ' The curve heat is scaled by the design factor and added to enthalpy
                            ' as in the known-heat case.
                            Heat = Heat * .DesignFactorHeatTransfer
                            Ho1 = Ho1 + Heat / mdot1
                            CalcProp_Known_Ho_Po(Pipe, mdot1, Po1, To1, Ho1, P1, T1, M1, Z1, GAMMA)
                        Case 1, 2, 3, 4, 5, 6, 9
                            'to heat rate for Arrow thermal model based on inlet conditions
                            TCUR = T1
                            Iteration_Index = 0
                            ' TPREV starts huge so the loop runs at least once; it ends when the
                            ' change falls below 0.0001 or after 501 passes.
                            TPREV = 10000000000.0#
                            ToWall = T1
                            PToFindZ = P1

                            toJctPipeEndNum = CodeBase.SolveMod.FindPipeEndpoint(Pipe2, JctNum)
                            ' The downstream pipe's stagnation pressure at the junction end is
                            ' held here and passed in the stagnation-pressure position of the
                            ' property call in the loop.
                            StagnationTemperature = PipeObj(Pipe2).OutputPressureStag(toJctPipeEndNum)

                            'Set up at T[i-1] & p[i-1]

                            Do Until TPREV < TWO_TOL Or Iteration_Index > Loops
                                Iteration_Index = Iteration_Index + 1
                                TTHOLD = TCUR
                                '           CALL CpCompute FOR AVERAGE AREAS
                                TAVG = CommonNumbers.Avg_D(T1, ToWall)
                                PAVG = CommonNumbers.Avg_D(P1, PToFindZ)
                                StSpecificHeat = CSng(mdot1 * CP_Arrow(Pipe, TAVG, PAVG))
                                ' A property error leaves the whole routine at once, so this and
                                ' any later junctions keep their previous HeatRateSolver.
                                If SolveMod.SolverError = CodeBase.SolveMod.SolverErrorEnum.STMCALC_ERROR Then
                                    Exit Sub
                                End If
                                'get lower of two specific heats
                                If StSpecificHeat < .HexCSecond Then

                                    SpecificHeat = StSpecificHeat
                                Else
                                    SpecificHeat = .HexCSecond
                                End If
                                'correct heat transfer value for scale-up/scale-down factor
                                HEXU = CSng(.HexU / 3600.0# * .HexArea / SpecificHeat)
                                HexEffectiveness = Solver3.CalcHexEffectiveness(.HexType, HEXU, StSpecificHeat, .HexCSecond, HexArea, SpecificHeat)

                                '       heat rate adjusted by heat rate factor

                                Heat = CSng(HexEffectiveness * SpecificHeat * (.HexInletTemp - To1) * .DesignFactorHeatTransfer)
                                ' Heat is effectiveness times minimum capacity times the
                                ' difference between HexInletTemp and the inlet stagnation
                                ' temperature, times the design factor; 0.5, 2 and 100 give 100 at
                                ' factor 1, and its sign follows that difference.
                                HoNew = Ho1 + Heat / mdot1
                                ' Trial outlet values go into local variables, so the caller's
                                ' ByRef inlet values stay unchanged as the reference for every
                                ' pass.
                                CalcProp_Known_Ho_Po(Pipe, mdot1, StagnationTemperature, GammaStagnation, HoNew, PToFindZ, ToWall, PressureRatio, TempMach, PStagnation)
                                ToWall = CodeBase.SolveMod.TemperatureLimit(ToWall)
                                TCUR = ToWall
                                ' TemperatureEnthalpyType 1 tests relative change, using absolute
                                ' change when the temperature is 0; other types always test
                                ' absolute change.
                                If COMPDATA.SolutionData.TemperatureEnthalpyType = 1 Then
                                    If TCUR <> 0 Then
                                        TPREV = System.Math.Abs((TCUR - TTHOLD) / TCUR)
                                    Else
                                        TPREV = System.Math.Abs(TCUR - TTHOLD)
                                    End If
                                Else
                                    TPREV = System.Math.Abs(TCUR - TTHOLD)
                                End If
                                'go back and calculate
                            Loop

                            ' The converged results are copied to the caller's ByRef arguments by
                            ' their position in the property call above.
                            To1 = GammaStagnation
                            Ho1 = HoNew
                            P1 = PToFindZ
                            T1 = ToWall
                            M1 = PressureRatio
                            Z1 = TempMach
                            GAMMA = PStagnation


                        ' Other HexTypes leave the state unchanged, but Heat is still stored
                        ' below.
                        Case Else
                    End Select

                    '9-12-95     Added to account for isothermal heat transfer in
                    'thermosyphon lines
                    If PipeObj(Pipe).HeatTransferModel = 1 Then
                        'Thermosyphon model (by definition is isothermal pipe).
                        'See routine for code (IsothermalHT.bpl)
                        hdia = PipeObj(Pipe).OutputRg(1)
                        ' When the property pipe uses HeatTransferModel 1, IsothermalPipeInlet
                        ' further adjusts the outlet state using that pipe's OutputRg(1) value.
                        IsothermalPipeInlet(Pipe, T1, Po1, To1, mdot1, P1, M1, Z1, hdia, CX, GAMMA)
                    End If

                    'set heat rate solver
                    .HeatRateSolver = Heat
                End With
            End If
' Skipped junctions jump here, past the HeatRateSolver update.
NextJunction:
        Next JctNum

        If SolveMod.SolverError <= -5 Then
        End If

    End Sub

End Module
