' Recomputes solver results for groups of flow legs, for the internal stations of pipes, and for
' related solver checks. ReCalcFlowGroups marks each leg as pending, excluded or known in a local
' array. It then sweeps the pending legs through UpdateLegWithKnownFlow until an update stops
' changing a leg's measured end pressure and enthalpy. ReinitializeChempak compares a pipe's or
' junction's concentrations with the shared OldConcentration array and overwrites it, so each call
' measures change against the object checked by the call before it. RestrictionMachNumber derives
' a Mach number from the state at the end of the upstream pipe.
' CalcInternalResultsForSimpliedMethods fills in interior pipe stations from station 0 using Fanno
' or isothermal relations.
Option Strict Off
Option Explicit On
Imports System.Math
Imports EGIS.ShapeFileLib
Imports EGIS.Projections

Imports System.Data.Sql
Imports System.Data.SqlClient

#Region "SolveMod"
Partial Module SOLVMOD2


    ''' <summary>
    ''' ChangeFlag is an output: it becomes True once any leg qualifies for recalculation, and it is
    ''' reset at the end when there is only one solver leg. In ReCalcLeg, 0 means pending, 1 means
    ''' excluded from this pass and -1 means known, so a known leg can supply its flow to its
    ''' neighbours.
    ''' </summary>
    Friend Sub ReCalcFlowGroups(ByVal FlowGroupTypeMin As CLegObject.leggroupEnum, ByVal FlowGroupTypeMax As CLegObject.leggroupEnum, ByRef ChangeFlag As Boolean)
        'Description:
        'Repeatedly update the legs in the given flow group range from known end pressures
        'and known flows at the connected junctions until the end results converge.
        Dim BaseLoop As Boolean
        Dim Index As Integer
        Dim IndexA As Integer
        Dim j As Integer
        Dim Index1, Index2 As Integer
        Dim I As Integer
        Dim LegEndpoint As Integer
        Dim ReCalcLeg() As Integer
        Dim AbsoluteTolerance As Single
        Dim JctCNum As Integer
        Dim PipeCNum As Integer
        Dim OutputPressureDiff As Single
        Dim OutputEnthalpyDiff As Single
        Dim OutputPressureOld As Single
        Dim OutputEnthalpyOld As Single
        Dim JctIndex As Integer
        Dim Eflag As Boolean

        ' Entries run from 1 to NumSolverLegObjs, and entry 0 is never used.
        ReDim ReCalcLeg(NumSolverLegObjs)

        ' This is active only when both EXE_Mode and ErrorTrap are set; a runtime error in any
        ' later statement then moves on to the next statement instead of raising.
        If EXE_Mode And ErrorTrap Then On Error Resume Next
        'Initialize varibles
        AbsoluteTolerance = 0.0001
        ChangeFlag = False
        For I = 1 To NumSolverLegObjs
            With SolverLegObj(I)
                ' A leg qualifies if its type lies in the range from legtypeJunction up to, but
                ' not including, legtypeLastBranchType and its flow group lies between Min and Max
                ' inclusive. A choke-dependent leg qualifies whatever its type or group.
                If (.LegType < CLegObject.legtypeEnum.legtypeLastBranchType And .LegType >= CLegObject.legtypeEnum.legtypeJunction And .FlowGroup >= FlowGroupTypeMin And .FlowGroup <= FlowGroupTypeMax) Or (.ChokeStatus = ChokeParams.CHOKE_DEPENDENT) Then
                    ChangeFlag = True
                    ReCalcLeg(I) = 0
                ' Legs in a higher flow group, and closed legs, are excluded. Every other leg,
                ' such as one in a lower group, counts as already known.
                ElseIf .FlowGroup > FlowGroupTypeMax Or .LegType = CLegObject.legtypeEnum.legtypeClosed Then
                    ReCalcLeg(I) = 1
                Else
                    ReCalcLeg(I) = -1
                End If
            End With
        Next I

        ' No leg is pending, so ChangeFlag stays False and nothing is updated.
        If Not ChangeFlag Then Exit Sub

        'Start Loop
        BaseLoop = True
        ' Each sweep that calls UpdateLegWithKnownFlow sets BaseLoop, which forces another sweep.
        ' The loop ends only after a full sweep in which no pending leg finds a known pressure or
        ' a known neighbour.
        Do While BaseLoop
            BaseLoop = False

            For I = 1 To NumSolverLegObjs
                With SolverLegObj(I)
                    ' The type test has no upper bound here, so the ReCalcLeg value set above
                    ' decides which legs are visited.
                    If (.LegType >= CLegObject.legtypeEnum.legtypeJunction Or .ChokeStatus = ChokeParams.CHOKE_DEPENDENT) And ReCalcLeg(I) = 0 Then
                        For Index = 1 To 2
                            JctIndex = .JctIndexAtEndPoint(Index)
                            Eflag = True
                            'If we know the pressure at the end of this leg
                            If IsKnownPressureAtEndOfLeg(I, Index) And Not LegClosedByInternalJct(I) Then
                                'Than find the pressure and enthalpy at the other endpoint
                                If Index = 1 Then
                                    ' A known pressure at end 1 means the far end is end 2, and
                                    ' the pipe there is the leg's last pipe. The other case is the
                                    ' mirror of this one.
                                    j = 2
                                    Index2 = .LastPipeIndex
                                Else
                                    j = 1
                                    Index2 = .PipeIndex(1)
                                End If
                                Index1 = .JctIndexAtEndPoint(j)
                                ' IndexA tells which end of that boundary pipe touches the far
                                ' junction. The old values are saved so the relative change can be
                                ' measured after the update.
                                IndexA = FindPipeEndpoint(Index2, Index1)
                                OutputPressureOld = PipeObj(Index2).OutputPressureStag(IndexA)
                                OutputEnthalpyOld = PipeObj(Index2).OutputEnthalpyStag(IndexA)
                                'Update leg results with known flow rate
                                Call UpdateLegWithKnownFlow(I, 0, Index1)
                                BaseLoop = True
                                'Now Check for convergence
                                OutputPressureDiff = (PipeObj(Index2).OutputPressureStag(IndexA) - OutputPressureOld) / PipeObj(Index2).OutputPressureStag(IndexA)
                                ' A NaN clears the repeat flag and leaves the endpoint loop with
                                ' the leg still pending. A later leg in the same sweep can set the
                                ' flag again.
                                If Single.IsNaN(OutputPressureDiff) Then
                                    BaseLoop = False
                                    Exit For
                                End If
                                ' The enthalpy change avoids a zero denominator. Both values zero
                                ' counts as no change. A new value of zero with a non-zero old
                                ' value counts as 1, which keeps the leg pending.
                                If PipeObj(Index2).OutputEnthalpyStag(IndexA) <> 0.0 Then
                                    OutputEnthalpyDiff = (PipeObj(Index2).OutputEnthalpyStag(IndexA) - OutputEnthalpyOld) / (PipeObj(Index2).OutputEnthalpyStag(IndexA))
                                ElseIf PipeObj(Index2).OutputEnthalpyStag(IndexA) = 0.0 And OutputEnthalpyOld = 0.0 Then
                                    OutputEnthalpyDiff = 0.0
                                Else
                                    OutputEnthalpyDiff = 1.0
                                End If
                                ' With enthalpy matching disabled, only the pressure change
                                ' decides convergence.
                                If COMPDATA.SolutionData.DisableEnthalpyMatchLogic Then
                                    OutputEnthalpyDiff = 0.0
                                End If
                                ' Eflag is always True on this branch, so convergence marks the
                                ' leg known here.
                                If Abs(OutputPressureDiff) < AbsoluteTolerance And Abs(OutputEnthalpyDiff) < AbsoluteTolerance And Eflag Then
                                    ReCalcLeg(I) = -1
                                End If
                                ' Only one known-pressure end is used per sweep, and the other end
                                ' waits for a later sweep.
                                Exit For
                            Else
                                'Now check if we know the flow rate leaving the other junction
                                For j = 1 To JctObj(JctIndex).NumLegsAtJct
                                    LegEndpoint = JctObj(JctIndex).LegsAtJct(j)
                                    If ReCalcLeg(LegEndpoint) = -1 And Not I = LegEndpoint Then
                                        'Then we know both the flow rate and pressure, so update other connected legs
                                        If .FlowLeg >= 0 Then
                                            'If the index point is 1 than switch to index = 2
                                            If Index = 1 And IsKnownPressureAtEndOfLeg(I, 2) Then
                                                ' When the other end's pressure is known, the
                                                ' measured end is this end.
                                                Index1 = 1
                                                Index2 = .PipeIndex(1)
                                            ElseIf Index = 2 And IsKnownPressureAtEndOfLeg(I, 1) Then
                                                Index1 = 2
                                                Index2 = .LastPipeIndex
                                            Else
                                                'Else use junction type logic
                                                JctCNum = Index
                                                ' For these control devices the measured end flips
                                                ' to the other endpoint. Eflag is cleared so that
                                                ' this update cannot mark the leg converged.
                                                If JctIsFCV(JctIndex) Or JctIsFlowPump(JctIndex) Or PumpCtrlState(JctIndex) = 4 Then
                                                    JctCNum = OtherEndPoint(Index)
                                                    Eflag = False
                                                ElseIf JctIsPRV(JctIndex) And .LastJctIndex = JctIndex Then
                                                    JctCNum = 1
                                                    Eflag = False
                                                ElseIf JctIsPSV(JctIndex) And .FirstJctIndex = JctIndex Then
                                                    JctCNum = 2
                                                    Eflag = False
                                                ElseIf JctIsControlDischargePressurePump(JctIndex) And .LastJctIndex = JctIndex Then
                                                    JctCNum = 1
                                                    Eflag = False
                                                ElseIf JctIsControlDischargePressurePump(JctIndex) And .FirstJctIndex = JctIndex Then
                                                    JctCNum = 2
                                                    Eflag = False
                                                ElseIf LegClosedByInternalJct(I) Then
                                                    If .FirstJctIndex = JctIndex Then
                                                        JctCNum = 2
                                                    Else
                                                        JctCNum = 1
                                                    End If
                                                    Eflag = False
                                                End If

                                                'The oposite end point type to the current index is assumed to be closed
                                                If JctCNum = 1 Then
                                                    Index1 = 2
                                                    Index2 = .LastPipeIndex
                                                Else
                                                    Index1 = 1
                                                    Index2 = .PipeIndex(1)
                                                End If
                                            End If
                                            ' From here on LegEndpoint holds a junction index and
                                            ' no longer a leg index. It locates the pipe end and
                                            ' is the target passed to UpdateLegWithKnownFlow.
                                            LegEndpoint = .JctIndexAtEndPoint(Index1)
                                            PipeCNum = FindPipeEndpoint(Index2, LegEndpoint)
                                            'Record old pressure and enthalpy
                                            OutputPressureOld = PipeObj(Index2).OutputPressureStag(PipeCNum)
                                            OutputEnthalpyOld = PipeObj(Index2).OutputEnthalpyStag(PipeCNum)
                                            'Update leg with calculated flow
                                            Call UpdateLegWithKnownFlow(I, 0, LegEndpoint)
                                        Else
                                            ' In this branch a known pressure at this same end is
                                            ' possible only when the leg is closed by an internal
                                            ' junction, because otherwise the first branch above
                                            ' would have been taken.
                                            If Index = 1 And IsKnownPressureAtEndOfLeg(I, 1) Then
                                                Index1 = 2
                                                Index2 = .LastPipeIndex
                                                LegEndpoint = .JctIndexAtEndPoint(Index1)
                                            ElseIf Index = 2 And IsKnownPressureAtEndOfLeg(I, 2) Then
                                                Index1 = 1
                                                Index2 = .PipeIndex(1)
                                                LegEndpoint = .JctIndexAtEndPoint(Index1)
                                            ElseIf JctIsPRV(JctIndex) And .LastJctIndex = JctIndex Then
                                                Eflag = False
                                                LegEndpoint = .LastJctIndex
                                                Index2 = .PipeIndex(.NumPipes)
                                            ElseIf JctIsPSV(JctIndex) And .FirstJctIndex = JctIndex Then
                                                Eflag = False
                                                LegEndpoint = .FirstJctIndex
                                                Index2 = .PipeIndex(1)
                                            ' Otherwise measure the end away from this junction.
                                            ElseIf .FirstJctIndex = JctIndex Then
                                                Index1 = 2
                                                Index2 = .LastPipeIndex
                                                LegEndpoint = .JctIndexAtEndPoint(Index1)
                                            Else
                                                Index1 = 1
                                                Index2 = .PipeIndex(1)
                                                LegEndpoint = .JctIndexAtEndPoint(Index1)
                                            End If
                                            PipeCNum = FindPipeEndpoint(Index2, LegEndpoint)
                                            'Record old pressure and enthalpy
                                            OutputPressureOld = PipeObj(Index2).OutputPressureStag(PipeCNum)
                                            OutputEnthalpyOld = PipeObj(Index2).OutputEnthalpyStag(PipeCNum)
                                            'Update leg with calculated flow
                                            Call UpdateLegWithKnownFlow(I, 0, LegEndpoint)
                                        End If
                                        ' Stops at once on a solver error, leaving ChangeFlag
                                        ' True.
                                        If SolverError <> SolverErrorEnum.NO_ERRORS Then Exit Sub
                                        BaseLoop = True
                                        'Now Check for convergence
                                        If JctObj(LegEndpoint).NumOpenLegsAtJct = 1 Then
                                            OutputPressureDiff = 0.0
                                            OutputEnthalpyDiff = 0.0
                                        Else
                                            OutputPressureDiff = (PipeObj(Index2).OutputPressureStag(PipeCNum) - OutputPressureOld) / PipeObj(Index2).OutputPressureStag(PipeCNum)
                                            If PipeObj(Index2).OutputEnthalpyStag(PipeCNum) <> 0.0 Then
                                                OutputEnthalpyDiff = (PipeObj(Index2).OutputEnthalpyStag(PipeCNum) - OutputEnthalpyOld) / (PipeObj(Index2).OutputEnthalpyStag(PipeCNum))
                                            ElseIf PipeObj(Index2).OutputEnthalpyStag(PipeCNum) = 0.0 And OutputEnthalpyOld = 0.0 Then
                                                OutputEnthalpyDiff = 0.0
                                            Else
                                                OutputEnthalpyDiff = 1.0
                                            End If
                                        End If
                                        If COMPDATA.SolutionData.DisableEnthalpyMatchLogic Then
                                            OutputEnthalpyDiff = 0.0
                                        End If
                                        ' Legs updated through the control-device cases keep Eflag
                                        ' False. They cannot be marked known here and stay
                                        ' pending.
                                        If Abs(OutputPressureDiff) < AbsoluteTolerance And Abs(OutputEnthalpyDiff) < AbsoluteTolerance And Eflag Then
                                            ReCalcLeg(I) = -1
                                        End If
                                        ' Only the first known neighbour at this end is used in
                                        ' each sweep.
                                        Exit For
                                    End If
                                Next j
                                If SolverError <> SolverErrorEnum.NO_ERRORS Then Exit Sub
                                ' Once the leg is converged, its other end is skipped.
                                If ReCalcLeg(I) = -1 Then Exit For
                            End If
                        Next Index
                    End If
                    If SolverError <> SolverErrorEnum.NO_ERRORS Then Exit Sub
                End With
            Next I
            ' Called once per sweep.
            UpdateTimer()
        Loop

        'If one leg then its chamber so set to false
        If NumSolverLegObjs = 1 Then ChangeFlag = False

        ' Mixture flags are refreshed after the flows have changed, but only when concentration
        ' balance is on.
        If COMPDATA.SolutionData.ConcentrationBalance Then
            Call UpdateDynamicMixtureFlags()
        End If

    End Sub


    ''' <summary>
    ''' Returns True when the thermodynamic properties must be recalculated. When
    ''' UpdateChempakEveryCall is set, it always returns True and OldConcentration is left
    ''' unchanged. Index and ObjType are only read.
    ''' </summary>
    Friend Function ReinitializeChempak(ByRef Index As Integer, ByRef ObjType As COMPDATA.objtypesEnum) As Boolean

        Dim TempValue, TempOldValue As Double
        Dim i As Integer
        Dim DiffChemPak As Single
        Dim AbsChemPakTolerance As Double
        Dim RunChemPak As Boolean
        'If we have to use ChemPack than
        'Recalc the thermodynamic properties 
        AbsChemPakTolerance = 0.0000000001
        If UpdateChempakEveryCall Then
            RunChemPak = True
        Else
            RunChemPak = False
            Dim ConcentrationTolerance As Single = 0.00001
            For i = 1 To NumberOfPureFluids
                If ObjType = COMPDATA.objtypesEnum.objtypePipe Then
                    TempValue = PipeObj(Index).OutputConc(i)
                Else
                    TempValue = JctObj(Index).OutputConc(i)
                End If
                TempOldValue = OldConcentration(i)
                ' Values below 1e-10 count as zero. If both are tiny there is no change. If only
                ' the new value is tiny, the difference is the old value; for example, an old
                ' value of 0.3 gives 0.3, which is far above the 1e-5 tolerance.
                If TempValue < AbsChemPakTolerance Then
                    If TempOldValue < AbsChemPakTolerance Then
                        DiffChemPak = 0.0
                    Else
                        DiffChemPak = Math.Abs(TempOldValue)
                    End If
                Else
                    If TempValue > 0.0 Then
                        ' Relative change against the new value. For example, a new value of 0.5
                        ' and an old value of 0.49999 give 2e-5, which is above 1e-5, so a
                        ' recalculation is triggered.
                        DiffChemPak = CSng(Math.Abs((TempValue - TempOldValue) / TempValue))
                    Else
                        DiffChemPak = CSng(Math.Abs(TempOldValue))
                    End If

                End If
                ' A single fluid over the tolerance is enough. The loop still runs to the end so
                ' that every OldConcentration entry is refreshed.
                If DiffChemPak > ConcentrationTolerance Then
                    RunChemPak = True
                End If
                OldConcentration(i) = TempValue
            Next i
        End If
        ReinitializeChempak = RunChemPak


    End Function


    ''' <summary>
    ''' Returns the Mach number at the junction's restriction. Z1 is an output holding the
    ''' compressibility at the upstream pipe end. The special output flag is returned for
    ''' special-condition or closed junctions, for more than two pipes, or for a CdA that is not
    ''' positive. On the early exit Z1 is left untouched.
    ''' </summary>
    Friend Function RestrictionMachNumber(ByRef JctIndex As Integer, ByRef Z1 As Double) As Double

        Dim CDA As Single
        Dim Index As Integer
        Dim a1 As Double
        Dim M1 As Double
        Dim IndexA As Integer
        Dim P1 As Double
        Dim T1 As Double
        Dim W1 As Double
        Dim K1 As Double
        Dim Tolerance As Single

        'If the junction is handled by a special condition or is closed than return the special output flag
        If JctObj(JctIndex).SpecialConditionSolver = 1 Or JctObj(JctIndex).JctClosedBy <> System.String.Empty Then
            RestrictionMachNumber = GetSpecialOutputFlags(3, False)
            Exit Function
        End If
        Tolerance = 0.0001
        ' With database source 2, the junction's concentrations are loaded into Chempak before any
        ' property calls.
        If COMPDATA.SystemData.DatabaseSource = 2 Then Call Chempak.AFTSetConcentrations(NumberOfPureFluids, JctIndex, COMPDATA.objtypesEnum.objtypeJct, COMPDATA.SolutionData.ConcentrationBalance)

        ' Finds the first open upstream pipe and which of its ends touches this junction. All of
        ' the upstream state below is read at that end.
        IndexA = JctObj(JctIndex).GetFirstOpenUpstreamPipeIndex(False)
        Index = FindPipeEndpoint(IndexA, JctIndex)

        CDA = CSng(JctObj(JctIndex).CdASolver(True))
        ' When that pipe end is end 1, the CdA is kept. Otherwise a positive CdA on a pipe that is
        ' choked in the regular way is replaced by the sonic area.
        If Index = 1 Then
        ElseIf CDA > 0.0 And (PipeObj(IndexA).ChokeStatus = ChokeParams.CHOKED_REGULAR) Then
            CDA = FindSonicAreaForOutput(JctIndex, -1.0E+30F)
        End If
        Z1 = PipeObj(IndexA).OutputZ(Index)

        'Else Calc restriction type 
        If JctObj(JctIndex).NumberOfPipes > 2 Then
            M1 = GetSpecialOutputFlags(3, False)
        ElseIf CDA <= 0.0 Then
            M1 = GetSpecialOutputFlags(3, False)
        Else
            With PipeObj(IndexA)
                P1 = .OutputPressureStag(Index)
                T1 = .OutputTemperatureStag(Index)

                ' A junction that has its own equation number takes the flow as the negative of
                ' its net inflow; any other junction uses the pipe flow.
                If JctObj(JctIndex).JctEqnNumber > 0 Then
                    W1 = -NetFlowIntoJunction(JctIndex, 1)
                Else
                    W1 = .OutputFlowPipe
                End If

                K1 = .OutputRg(Index)
                a1 = .OutputGamma(Index)
            End With

            ' F_Trans forms a flow function from the stagnation pressure, stagnation temperature,
            ' flow and area. M_Trans turns that into a Mach number using Z1, a1 (the pipe-end
            ' gamma) and K1 (the pipe-end gas constant).
            M1 = M_Trans(F_Trans(P1, T1, W1, CDA), Z1, a1, K1)
        End If

        RestrictionMachNumber = M1

    End Function

    ''' <summary>
    ''' Runs only for solution methods 6 and 7. For each pipe with flow, it starts from the
    ''' station-0 state in InternalPipeResults and computes stations 1 to NumCompSections-1 in turn.
    ''' </summary>
    Friend Sub CalcInternalResultsForSimpliedMethods()

        'Calculate the results at internal point where needed for numerical integrtion
        Dim Gamma As Double
        Dim i As Integer
        Dim m As Integer
        Dim SonicVel As Double
        Dim Ptemp As Double
        Dim Ttemp As Double
        Dim TstagTemp As Double
        Dim Ostemp As Double
        Dim Hstag As Double
        Dim Htemp As Double
        Dim TempMach As Double
        Dim Mach1 As Double
        Dim LmnLD As Single
        Dim PropX As Double
        Dim PropY As Double
        Dim TstagX As Double
        Dim PstagX As Double
        Dim PstagTemp As Double
        Dim HstagX As Double
        Dim Z As Double
        Dim QPipeQ1 As Double
        Dim Kfactor1 As Single
        Dim Yo As Double
        Dim LengthFinalInFeet As Double
        Dim MachFlag As Boolean

        If COMPDATA.SolutionData.SolutionMethod <> 6 And COMPDATA.SolutionData.SolutionMethod <> 7 Then Exit Sub
        'loop through each pipe segment
        For i = 1 To MaxPipeIndex
            With PipeObj(i)
                QPipeQ1 = .OutputFlowPipe
                ' A pipe with no flow is reduced to a single section, so no interior stations are
                ' computed for it.
                If QPipeQ1 = 0 Then
                    .NumCompSections = 1
                    Continue For
                End If
                With InternalPipeResults(i, 0)
                    Kfactor1 = .F
                    Yo = .p
                    PstagX = .Po
                    Ttemp = .T
                    TstagX = .T_o
                    Mach1 = .M
                    Gamma = .GAMMA
                    Hstag = .Ho
                    Z = .Z
                End With
                TstagTemp = TstagX
                HstagX = Hstag
                ' PropX is the temperature term (γ+1)/(2+(γ-1)M²) at station 0. For example, γ=1.4
                ' and M=0.5 give 2.4/2.1, or about 1.143. The ratio PropY/PropX then gives the
                ' static temperature ratio between stations.
                PropX = (Gamma + 1) / (2 + (Gamma - 1) * Mach1 ^ 2)
                ' The effective friction factor adds the pipe K factor converted to an equivalent
                ' friction term through K·D/L, so fittings are spread evenly along the length.
                Kfactor1 = f_factor(i, QPipeQ1, Re_Arrow(i, QPipeQ1, Ttemp, Yo, False, False, 0.0, 0.0, 0.0, 0.0), False, -1, True, -1) + GetPipeKFactor(i, -1.2201901E+20F) * .IDFeet(diaChangeEnum.diaSolverReduced) / .LengthTotalFeet

                For m = 1 To .NumCompSections - 1
                    ' Station m lies at m/N of the pipe length. For example, N=4, m=1 and a length
                    ' of 100 ft give 25 ft, so LmnLD is f·25/D.
                    LengthFinalInFeet = CDbl(m) / CDbl(.NumCompSections) * .LengthTotalFeet
                    LmnLD = Kfactor1 * LengthFinalInFeet / .IDFeet(diaChangeEnum.diaSolverReduced)
                    If QPipeQ1 = 0.0 Then
                        PstagTemp = PstagX
                        TempMach = 0.0
                        Ostemp = Ttemp
                    Else
                        Select Case COMPDATA.SolutionData.SolutionMethod
                            Case 6
                                'Fanno line calculations
                                TempMach = MachAdiabaticFromfL_D(Mach1, 2, Gamma, LmnLD, MachFlag, -1.0)
                                PropY = (Gamma + 1) / (2 + (Gamma - 1) * TempMach ^ 2)
                                Ptemp = Yo * Mach1 / TempMach * (PropY / PropX) ^ 0.5
                                Ostemp = Ttemp * PropY / PropX
                            Case 7 'Isothermal with straight pipe equation
                                ' Isothermal flow: the static temperature is held constant and the
                                ' pressure scales as M1/M2. Stagnation temperature is recomputed,
                                ' and stagnation enthalpy is built as static enthalpy plus a
                                ' kinetic term from sonic speed times Mach.
                                TempMach = MachIsothermalFromfL_D(Mach1, 2, Gamma, LmnLD, MachFlag, -1.0, 1.0)
                                Ostemp = Ttemp
                                Ptemp = Yo * Mach1 / TempMach
                                TstagTemp = TStag(i, Ostemp, Ptemp, TempMach, Gamma, PipeObj(i).OutputRg(1), -1.0)
                                Htemp = H_From_T(Ostemp, Ptemp, i)
                                SonicVel = a_sonic(i, Ostemp, Ptemp, Z, Gamma, PipeObj(i).OutputRg(1))
                                ' A property-calculation error ends the whole routine, leaving the
                                ' remaining stations and pipes uncomputed.
                                If SolverError = SolverErrorEnum.STMCALC_ERROR Then Exit Sub
                                HstagX = Htemp + 0.5 * (SonicVel * TempMach) ^ 2 / 25036.849038259825
                        End Select
                        ' Converts the static state at this station to stagnation pressure.
                        PstagTemp = PStag(i, Ptemp, TempMach, Gamma, PipeObj(i).OutputRg(1), TstagTemp, Ostemp, -1.0F)
                    End If
                    ' Stores the station at its distance along the pipe for later use by the
                    ' numerical integration.
                    Call SaveInternalPipeResults(m, LengthFinalInFeet, i, QPipeQ1, PstagTemp, TstagTemp, HstagX, TempMach, Ostemp, Ptemp, Z, 0.0, Kfactor1, 0.0F, 0.0F, 0.0F)
                Next m

            End With
        Next i

    End Sub

End Module
#End Region
