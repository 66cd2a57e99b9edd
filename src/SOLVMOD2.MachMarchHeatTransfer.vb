' Gas-flow solver helpers: a Mach-marching step that finds the pipe length and outlet state
' between two Mach numbers under heat transfer, friction and gravity, junction and pipe-end
' lookups, choked-exit stagnation properties, and property wrappers for density, gamma and valve
' Reynolds number. The routines read and write the shared output arrays on GlobalMod.PipeObj and
' GlobalMod.JctObj, and they report failure through the shared SolverError value, which is checked
' after property calls. The density routines chain together: DensityStagnationInPipe builds on
' DensityStaticInPipe, which falls back on DensityFromPT. GammaInPipe scales its result by
' GammaCorrection, which in turn differentiates rho.
Imports CodeBase.DimensionedVariables
Imports EngrFunctions
Imports System.Math
Imports AFTFittingMethods
Imports AFT

Partial Module SOLVMOD2

    ''' <summary>
    ''' Works in reverse: given the inlet state (M1, T1, P1, To_1, Ho_1) and a target outlet Mach
    ''' M2, it solves for the length DX needed to reach M2 and the outlet stagnation enthalpy Ho_2.
    ''' It then calls CalcProp_Known_Ho_M to turn Ho_2 and M2 into P2, T2, Z2 and GAMMA2. The
    ''' numerator of every DX formula is 2·ln(M2/M1) − ff·ln(Z2/Z1) − g_M·ln(GAMMA2/gamma1). The
    ''' denominator adds a heat term, a friction term ee·F1/D and a gravity term, so a larger heat
    ''' or friction effect reaches M2 in a shorter length.
    ''' </summary>
    Private Sub PerformMachMarchWithHeatTransferFlowCalc(ByVal Pipe As Integer, ByVal Mdot_pipe As Double, ByRef M1 As Double, ByRef M2 As Double, _
                                                ByRef gamma1 As Double, ByRef GAMMA2 As Double, ByRef CP1 As Single, ByRef Z1 As Double, _
                                                    ByRef Z2 As Double, ByRef Po_2 As Double, ByRef To_1 As Double, ByRef To_2 As Double, _
                                                    ByRef T1 As Double, ByRef T2 As Double, ByRef Ho_1 As Double, ByRef Ho_2 As Double, ByRef P1 As Double, _
                                                    ByRef P2 As Double, ByRef DX As Double, ByRef F1 As Single, ByRef U1_Overall As Single, _
                                                    ByRef H1_internal As Single, ByRef d_El As Double, ByRef GravityTermUsed As Boolean, _
                                                    ByRef LocalGravity As Double, ByRef H1_external As Single)

        ' The coefficients ff, ee, g_M and dd all come from the averaged value AvgDensity, so they
        ' weight the heat, friction, property and gravity terms consistently.
        Dim aa As Double, dd As Double, ee As Double, ff As Double
        Dim F_Ho As Double, g_M As Double, Area As Double, DeltaHeatAccel As Double, AvgDensity As Double
        Dim AvgTo As Double, AvgT As Double, AvgP As Double
        Dim WallTemp(6) As Double
        Dim AvgVelocity As Double, A As Double, Tl As Double, Ts_Avg As Double
        Dim HeatCoeff As Double
        Dim NextElementPressure As Double
        U1_Overall = 0
        H1_internal = 0

        Area = GlobalMod.PipeObj(Pipe).OutputRg(1)
        AvgDensity = Avg_D(gamma1, GAMMA2)

        'calculate COMPONENT of the position function due to heat addition
        ff = F_To(M1, M2, AvgDensity)

        'calculate COMPONENT of the position function due to friction
        ee = F_f(M1, M2, AvgDensity)

        'GAMMA function
        g_M = F_gamma(M1, M2, AvgDensity)

        'calculate COMPONENT of the position function due to gravity
        dd = F_Gravity(M1, M2, AvgDensity)

        'calculates CHANGE in enthalpy in pipe segment due to axial gravity component
        If GravityTermUsed = True Then
            aa = Avg_D(M1, M2)
            ' This must run before Mdot_pipe is replaced by its absolute value below, because the
            ' flow sign sets whether gravity helps or opposes the flow along the pipe's slope.
            F_Ho = dd * LocalGravity * Sign(Mdot_pipe) * GlobalMod.PipeObj(Pipe).SinePipe
            A = T1 * Z1
            Tl = T2 * Z2
            ' The gravity force is divided by the mean of T·Z at the two ends and by Area, so it
            ' enters the DX denominator on the same footing as the heat and friction terms.
            DeltaHeatAccel = (F_Ho / (Avg_D(A, Tl) * Area)) * 0.00128506746 'Btu/LBM
        Else
            DeltaHeatAccel = 0
        End If

        ' Mdot_pipe is ByVal, so making it positive here only affects the rest of this routine.
        ' The heat terms below divide by it and assume it is positive.
        Mdot_pipe = Abs(Mdot_pipe)

        ' Zero outlet values mean no outlet estimate exists yet, as on a first pass. Copying the
        ' inlet values lets the averages below equal the inlet state.
        If T2 = 0 Then T2 = T1
        If P2 = 0 Then P2 = P1
        If To_2 = 0 Then To_2 = To_1

        AvgTo = Avg_D(To_1, To_2)

        'calculate averaged temperature in pipe
        AvgT = Avg_D(T1, T2)

        'calculate averaged pressure in pipe
        AvgP = Avg_D(P1, P2)

        'Calculate CP
        CP1 = CP_Arrow(Pipe, AvgT, AvgP)
        ' Exits with DX, Ho_2 and the outlet properties left as they were on entry.
        If SolverError = SolverErrorEnum.STMCALC_ERROR Then Exit Sub

        With GlobalMod.PipeObj(Pipe)
            ' Models 3 and 4 impose a known heat input, and models 2, 5, 6 and 7 march the fluid
            ' toward a wall or ambient temperature. Any other model skips the Select, so DX and
            ' Ho_2 keep their incoming values before CalcProp_Known_Ho_M runs.
            Select Case .HeatTransferModel

                Case 3, 4
                    'Solve for DX using constant heat transfer MODEL
                    'calculate HO_2 from change in DX and constant heat transfer MODEL
                    If .HeatTransferModel = 3 Then
                        ' Model 3 turns the flux into a heat rate per unit length by multiplying
                        ' by the perimeter and HTAreaRatio. It then divides by Mdot·CP·AvgTo to
                        ' get a dimensionless gain per foot, comparable to the friction term.
                        DX = (2.0 * Log(M2 / M1) - ff * Log(Z2 / Z1) - g_M * Log(GAMMA2 / gamma1)) / _
                             ((ff * .PipeHeatFlux * .Perimeter(diaChangeEnum.diaSolver) * .HTAreaRatio / (Mdot_pipe * CP1 * AvgTo)) + (ee * F1 / .IDFeet(diaChangeEnum.diaSolverReduced)) + DeltaHeatAccel)

                        ' DX is clamped for the enthalpy gain only. A negative DX adds no heat,
                        ' and a DX longer than the pipe adds the heat of the full pipe length. DX
                        ' itself is returned unclamped.
                        If DX >= 0 And DX <= .LengthTotalFeet Then
                            Ho_2 = Ho_1 + .PipeHeatFlux * DX * .Perimeter(diaChangeEnum.diaSolverReduced) * .HTAreaRatio / Mdot_pipe
                        ElseIf DX < 0 Then
                            Ho_2 = Ho_1
                        ElseIf DX > .LengthTotalFeet Then
                            Ho_2 = Ho_1 + .PipeHeatFlux * .LengthTotalFeet * .Perimeter(diaChangeEnum.diaSolverReduced) * .HTAreaRatio / Mdot_pipe
                        End If

                    Else
                        'Solve for DX using .PipeHeatRate
                        DX = (2.0 * Log(M2 / M1) - ff * Log(Z2 / Z1) - g_M * Log(GAMMA2 / gamma1)) / _
                             ((ff * (.PipeHeatRate / .LengthTotalFeet) * .HTAreaRatio / (Mdot_pipe * CP1 * AvgTo)) + _
                              (ee * F1 / .IDFeet(diaChangeEnum.diaSolverReduced)) + DeltaHeatAccel)


                        If DX >= 0 And DX <= .LengthTotalFeet Then
                            Ho_2 = Ho_1 + .PipeHeatRate * (DX / .LengthTotalFeet) * .HTAreaRatio / Mdot_pipe
                        ElseIf DX < 0 Then
                            Ho_2 = Ho_1
                        ElseIf DX > .LengthTotalFeet Then
                            Ho_2 = Ho_1 + .PipeHeatRate * .HTAreaRatio / Mdot_pipe
                        End If
                    End If
                    ' Both known-heat models subtract the elevation change d_El from the enthalpy
                    ' after the heat gain. The DX<0 branch is included, so Ho_2 can fall below
                    ' Ho_1 even when no heat is added.
                    Ho_2 = Ho_2 - d_El * LocalGravity * 0.00128506746

                Case 2, 5, 6, 7
                    'Solve for DX using marching wall temperature MODEL
                    'calculate HO_2 from change in DX and marching wall temperature MODEL
                    'Calculate Pipe Re and f
                    With GlobalMod.PipeObj(Pipe)
                        ' F1 is recomputed from the pipe Reynolds number at the average T and P.
                        ' Fitting K factors are folded in as K·D/L, so their loss is spread over
                        ' the pipe length like extra friction. This new F1 goes back to the caller
                        ' through ByRef.
                        F1 = CSng(f_factor(Pipe, Mdot_pipe, _
                                           Re_Arrow(Pipe, Mdot_pipe, AvgT, AvgP, False, False, 0, 0, 0, 0), False, -1, True, -1) + _
                                  GetPipeKFactor(Pipe, -1.2201901E+20F) * GlobalMod.PipeObj(Pipe).IDFeet(diaChangeEnum.diaSolverReduced) / GlobalMod.PipeObj(Pipe).LengthTotalFeet)

                        ' Supplies U1_Overall, the inside and outside film coefficients, and
                        ' Ts_Avg. Ts_Avg acts as an offset added to the ambient temperature in the
                        ' formulas below.
                        Call CalcWallTemperatureProfile(Pipe, Mdot_pipe, AvgTo, AvgP, .AmbientTemperatureDegR, WallTemp, U1_Overall, Ts_Avg, H1_internal, H1_external, True)

                        ' HeatCoeff is the exponential decay rate per foot of the gap between the
                        ' fluid temperature and the driving temperature. A higher U or perimeter
                        ' makes the fluid approach that temperature faster, and a higher mass flow
                        ' or CP makes it approach more slowly.
                        HeatCoeff = U1_Overall * .Perimeter(diaChangeEnum.diaSolver) / (3600.0# * Mdot_pipe * CP1)

                        'Calculate DX using marching wall temperature method
                        AvgVelocity = ff * HeatCoeff * (.AmbientTemperatureDegR / AvgTo - 1 + Ts_Avg / AvgTo)
                        DX = (2.0 * Log(M2 / M1) - ff * Log(Z2 / Z1) - g_M * Log(GAMMA2 / gamma1)) / (AvgVelocity + ee * F1 / .IDFeet(diaChangeEnum.diaSolverReduced) + DeltaHeatAccel)

                        If DX > 0 Then
                            ' To_2 approaches Ambient+Ts_Avg exponentially. For example, with
                            ' ambient 500, Ts_Avg 0, To_1 600 and HeatCoeff·DX = 0.1, To_2 = 500 −
                            ' (500−600)·0.9048 ≈ 590.5.
                            To_2 = Ts_Avg + .AmbientTemperatureDegR - (.AmbientTemperatureDegR - To_1 + Ts_Avg) * Exp(-HeatCoeff * DX)
                            ' NextElementPressure holds the heat rate mdot·CP·ΔTo. Dividing it by
                            ' Mdot_pipe on the next line gives the enthalpy gain per unit mass, to
                            ' which the elevation term is then added.
                            NextElementPressure = Mdot_pipe * CP1 * (To_2 - To_1)
                            Ho_2 = Ho_1 + NextElementPressure / Mdot_pipe - d_El * LocalGravity * 0.00128506746
                        Else
                            To_2 = To_1
                            Ho_2 = Ho_1
                        End If
                    End With
            End Select

            'Calculate P2 and T2 from known Ho and M (subcritical)
            Call CalcProp_Known_Ho_M(Pipe, Mdot_pipe, Po_2, To_2, Ho_2, P2, T2, M2, Z2, GAMMA2)
        End With
        If SolverError <= -5 Then Exit Sub

    End Sub

    ''' <summary>
    ''' Chooses which pipe and which end of it the junction's K factor should be evaluated against.
    ''' The results go back only through the two ByRef outputs.
    ''' </summary>
    Private Sub PipeIndexAndEndPointForJctKFactor(ByRef ConnectingPipeIndex As Integer, ByRef jct As Integer, _
                                                  ByRef PipeIndexForJctKFactor As Integer, ByRef PipeIndexEndPointForJctKFactor As Integer)

        With GlobalMod.JctObj(jct)

            ' Single-leg junctions and the listed junction types measure K against the pipe being
            ' solved. The end number records whether the junction sits at that pipe's end 1 or end
            ' 2.
            If .NumLegsAtJct = 1 Or .JctType = 1 Or .JctType = 2 Or .JctType = 7 Or .JctType = 3 Or _
                    .JctType = 4 Or .JctType = 16 Or .JctType = 27 Then

                'MODELS CODED IN SPLIT_JCTS_WITH_KFACTORS DETERMINE THE KFACTOR IN RELATION TO THE FLOW ENTERING OR EXITING.
                'ALL OTHER MODELS USE KFACTOR IN RELATION TO LEG CONNECTED TO PIPE BEING SOLVED.
                PipeIndexForJctKFactor = ConnectingPipeIndex
                If GlobalMod.PipeObj(ConnectingPipeIndex).JctIndexAtPipeEnd(1) = jct Then
                    PipeIndexEndPointForJctKFactor = 1
                Else
                    PipeIndexEndPointForJctKFactor = 2
                End If
            ' Every other type refers K to the pipe at the other slot of the junction, so only
            ' PipeIndex(1) and PipeIndex(2) are consulted here.
            ElseIf .PipeIndex(1) = ConnectingPipeIndex Then
                ' ASSIGN PIPE_NUM TO BE THE NUMBER OF THE *OTHER* PIPE ATTACHED TO THE JUNCTION
                PipeIndexForJctKFactor = .PipeIndex(2)

                ' DETERMINE OTHER PIPE'S FLOW DIRECTION. IT'S FLOW DIRECTION RELATIVE TO JUNCTION, NOT RELATIVE TO PIPE'S END_1/END_2.
                If .PipeIndexSigned(2) > 0 Then
                    PipeIndexEndPointForJctKFactor = 2
                Else
                    PipeIndexEndPointForJctKFactor = 1
                End If
            Else
                ' ASSIGN PIPE_NUM TO BE THE NUMBER OF THE *OTHER* PIPE ATTACHED TO THE JUNCTION
                PipeIndexForJctKFactor = .PipeIndex(1)

                ' DETERMINE OTHER PIPE'S FLOW DIRECTION. IT'S FLOW DIRECTION RELATIVE TO JUNCTION, NOT RELATIVE TO PIPE'S END_1/END_2.
                If .PipeIndexSigned(1) > 0 Then
                    PipeIndexEndPointForJctKFactor = 2
                Else
                    PipeIndexEndPointForJctKFactor = 1
                End If
            End If
        End With

    End Sub

    ''' <summary>
    ''' Counts the legs whose signed connection to the junction matches the sign of their FlowLeg,
    ''' skipping legs with LegType 8 or above. The answer is kept only when exactly one leg
    ''' qualifies. Zero or several qualifying legs give 0.
    ''' </summary>
    Private Function PipePhysicallyFlowsIntoJct(ByRef JctIndex As Integer) As Integer
        'Returns the pipe# that physically flows into the jct.
        'Requires that the jct have one leg with a positive FlowLeg that is connected to a pipe.
        Dim LegNum As Integer
        Dim PipeFlowsIntoJct As Integer, PipeSign As Integer
        Dim ii As Integer

        'determine if only one leg has a positive flowleg that is connected to a pipe
        PipeSign = 0
        PipeFlowsIntoJct = 0
        With GlobalMod.JctObj(JctIndex)
            For ii = 1 To .NumLegsAtJct
                LegNum = .LegsAtJct(ii)
                If Sign(.LegsAtJctSigned(ii)) = Sign(SolverLegObj(LegNum).FlowLeg) And SolverLegObj(LegNum).LegType < 8 Then
                    'this leg flows into this junction
                    'Now, we have to determine the ID of the pipe that physically
                    'flows into this junction

                    'count the legs that flow into this junction
                    PipeSign = PipeSign + 1

                    ' A positive signed index means the leg ends at this junction, so its last
                    ' pipe is the one that touches the junction. Otherwise the leg starts here,
                    ' and its first pipe is used.
                    If .LegsAtJctSigned(ii) > 0 Then
                        PipeFlowsIntoJct = SolverLegObj(LegNum).LastPipeIndex(False)
                    Else
                        PipeFlowsIntoJct = SolverLegObj(LegNum).PipeIndex(1)
                    End If
                End If
            Next ii
        End With

        If PipeSign <> 1 Then PipeFlowsIntoJct = 0

        PipePhysicallyFlowsIntoJct = PipeFlowsIntoJct

    End Function

    ''' <summary>
    ''' Treats junction jct as an exit whose static pressure is known. It takes the stagnation
    ''' enthalpy at the end of the junction's first pipe and finds the Mach number, stagnation
    ''' pressure and static temperature there. If that Mach number reaches the critical value, it
    ''' holds the flow at choked conditions. It writes the junction's stagnation pressure, enthalpy
    ''' and temperature, and returns SolverError.
    ''' </summary>
    Private Function Po_From_Ho_P(ByRef jct As Integer, ByRef Leg As Integer) As Integer

        Dim MachNumber As Double, Po As Double, HoStag As Double, Ts As Double, Po_in As Double
        Dim StagGamma As Double, StagZ As Double, SonicVel As Double, Rg As Double, Cstar As Double
        Dim Pipe As Integer, Pend As Integer

        Pipe = GlobalMod.JctObj(jct).PipeIndex(1)
        ' Pend is the end of the pipe that touches this junction. All the pipe values read below
        ' come from that end.
        Pend = FindPipeEndpoint(Pipe, jct)

        With GlobalMod.PipeObj(Pipe)
            ' Knowing Ho and Po in choked exit plenum, solve for Mach
            Rg = .OutputRg(1)
            MachNumber = .OutputMachNumber(Pend)
            StagZ = .OutputZ(Pend)
            StagGamma = .OutputGamma(Pend)
        End With

        CalcProp_Known_Ho_P(Pipe, SolverLegObj(Leg).FlowLeg, Po, HoStag, GlobalMod.PipeObj(Pipe).OutputEnthalpyStag(Pend), GlobalMod.JctObj(jct).OutputPressureStatic, Ts, MachNumber, StagZ, StagGamma)

        If SolverError = SolverErrorEnum.NO_ERRORS Then

            ' With isothermal heat transfer the limit is SONIC_MACH_NUMBER/√gamma. For gamma 1.4,
            ' for example, that is about 0.845 times SONIC_MACH_NUMBER, so isothermal pipes choke
            ' below the adiabatic limit.
            If GlobalMod.PipeObj(Pipe).HeatTransferModel = 1 Or AllPipesIsothermal = True Then
                ' ISOTHERMAL FLOW EVALUATE CRITICAL MACH BASED ONLY ON GAMMA.
                Cstar = 1.0# / StagGamma ^ 0.5 * SONIC_MACH_NUMBER
            Else

                ' NON-ISOTHERMAL FLOW EVALUATES CRITICAL MACH
                ' BASED ON GAMMA*Z.
                Cstar = SONIC_MACH_NUMBER
            End If

            ' Once choked, the state is recomputed at Mach Cstar from the same stagnation
            ' enthalpy. StaticKChoked is flagged, and MachNumber is clamped so the velocity and
            ' TStag below use the choked value.
            If MachNumber >= Cstar Then
                CalcProp_Known_Ho_M(Pipe, SolverLegObj(Leg).FlowLeg, Po, HoStag, GlobalMod.PipeObj(Pipe).OutputEnthalpyStag(Pend), Po_in, Ts, Cstar, StagZ, StagGamma)
                GlobalMod.JctObj(jct).JPresKnown.StaticKChoked = True
                MachNumber = Cstar
            End If

            'Calculate the exit velocity.
            With GlobalMod.JctObj(jct)
                ' Po is the value from CalcProp_Known_Ho_P. The choked recompute writes its
                ' pressure to Po_in, so Po is left unchanged by it.
                .OutputPressureStag = Po
                SonicVel = MachNumber * a_sonic(Pipe, Ts, .OutputPressureStatic, StagZ, StagGamma, Rg)
                'Knowing the velocity and the translated temperature, solve for the static enthalpy.
                .OutputEnthalpyStag = H_From_T(.OutputTemperatureStatic, .OutputPressureStatic, Pipe) + 0.5 * SonicVel ^ 2.0# / 25036.849038259825
                ' TStag is given the Mach number at the pipe end, held at Cstar when choked.
                .OutputTemperatureStag = TStag(Pipe, .OutputTemperatureStatic, .OutputPressureStatic, MachNumber, StagGamma, Rg, -1)
                If SolverError = SolverErrorEnum.STMCALC_ERROR Then Po_From_Ho_P = SolverError : Exit Function
            End With
        End If
        Po_From_Ho_P = SolverError

    End Function

    ''' <summary>
    ''' Returns InTemp unchanged when IgnoreTPLimits is set, and otherwise clamps it to the range
    ''' MinPressureLimit to MaxPressureLimit. For example, with a maximum of 10000, an input of
    ''' 12000 returns 10000.
    ''' </summary>
    Private Function PressureLimit(ByRef InTemp As Double) As Double
        'Subroutine to keep the static PRESSURES within the boundaries
        'defined by absolute pressure minimum and maximum.
        Dim TempOut As Double
        TempOut = InTemp

        If IgnoreTPLimits = True Then
        Else
            If InTemp > MaxPressureLimit Then
                TempOut = MaxPressureLimit
            End If
            If InTemp < MinPressureLimit Then
                TempOut = MinPressureLimit
            End If
        End If
        PressureLimit = TempOut
    End Function

    ''' <summary>
    ''' A positive EndPoint gives the static pressure at that pipe end. Zero or a negative value
    ''' gives the plain average of the two ends' static pressures, each computed with a pipe index
    ''' of −1.
    ''' </summary>
    Friend Function PressureStaticInPipe(ByRef Pipe As Integer, ByVal EndPoint As Integer) As Double

        Dim pp1 As Double, pp2 As Double
        Dim Tnan As Double
        With PipeObj(Pipe)
            If EndPoint > 0 Then
                pp1 = PStatic(Pipe, .OutputPressureStag(EndPoint), .OutputMachNumber(EndPoint), .OutputGamma(EndPoint), .OutputRg(EndPoint), .OutputTemperatureStag(EndPoint), .OutputTemperatureStatic(EndPoint), -1)
                PressureStaticInPipe = pp1
            Else
                'NOTE that PStatic returns absolute pressures, rather than pressure deviations.
                pp1 = PStatic(-1, .OutputPressureStag(1), .OutputMachNumber(1), .OutputGamma(1), .OutputRg(1), Tnan, Tnan, -1)
                pp2 = PStatic(-1, .OutputPressureStag(2), .OutputMachNumber(2), .OutputGamma(2), .OutputRg(1), Tnan, Tnan, -1)
                PressureStaticInPipe = 0.5 * (pp1 + pp2)
            End If
        End With
    End Function

    ''' <summary>
    ''' Picks the pipe end next to the valve: end 2 of the first pipe, or end 1 of the second pipe
    ''' when a two-pipe junction has reverse flow. From the fluid state there and the valve's loss
    ''' data, it forms a valve Reynolds number using FD and FL.
    ''' </summary>
    Private Function ReynoldsValve(ByRef JctIndex As Integer, ByRef mdot As Double, Optional ByRef CvVariable As Double = -1) As Single
        'Reynolds Number calculation for use in all valve KFactor equations.
        '
        'Routine Calculates Reynolds Number.
        'Routine Returns the Reynolds Number.
        '-------------------------------------------------------------------------------

        Dim N2 As Single = 890
        Dim ReynoldsNumber As Single
        Dim Cv As Single = 0.076F
        Dim MuxU As Single, Vol_Flow_STP As Single, Re_Pipe As Single, FD As Single
        Dim FL As Single
        Dim ValveLoss As Single, IDPipe As Single, Pipe As Integer, Pend As Integer
        Dim Pdum As Double, Tdum As Double


        With GlobalMod.JctObj(JctIndex)

            Pipe = .PipeIndex(1)
            Pend = 2
            If .NumberOfPipes = 2 And mdot < 0 Then
                Pipe = .PipeIndex(2)
                Pend = 1
            End If

            ' FD and FL default to 1 and are replaced only by positive values from the valve data.
            ' FL is also scaled by its multiplier. Junction types other than 8, 10, 21 and 9 leave
            ' ValveLoss at zero.
            FD = 1
            FL = 1
            If .JctType = 8 Then
                If .JValve.FD > 0 Then
                    FD = .JValve.FD
                End If
                If .JValve.FL > 0 Then
                    FL = .JValve.FL * .JValve.FLMultiplier
                End If
                ValveLoss = .JValve.LossValue(diaChangeEnum.diaInput) * .JValve.LossMultiplierValue
            ElseIf .JctType = 10 Then
                If .JCheckValve.FD > 0 Then
                    FD = .JCheckValve.FD
                End If
                If .JCheckValve.FL > 0 Then
                    FL = .JCheckValve.FL * .JCheckValve.FLMultiplier
                End If
                ValveLoss = .JCheckValve.LossValue(diaChangeEnum.diaInput) * .JCheckValve.LossMultiplierValue
            ElseIf .JctType = 21 Then
                If .JReliefValve.FD > 0 Then
                    FD = .JReliefValve.FD
                End If
                If .JReliefValve.FL > 0 Then
                    FL = .JReliefValve.FL * .JReliefValve.FLMultiplier
                End If
                ' A positive CvVariable lets the caller replace the relief valve's stored loss,
                ' for example with a loss at a partial opening. The same loss multiplier still
                ' applies.
                If CvVariable > 0 Then
                    ValveLoss = CSng(CvVariable * .JReliefValve.LossMultiplierValue)
                Else
                    ValveLoss = .JReliefValve.LossValue(diaChangeEnum.diaInput) * .JReliefValve.LossMultiplierValue
                End If
            ElseIf .JctType = 9 Then
                ValveLoss = .JControlValve.FullOpenLoss
                ' When the control valve has no positive full-open loss, the loss is read from its
                ' open-percent table at 100, provided that table has data points.
                If ValveLoss <= 0 Then
                    If GlobalMod.JctObj(JctIndex).JControlValve.OpenPctInfo.NumValidYDataPoints(1) > 0 Then
                        ValveLoss = GlobalMod.JctObj(JctIndex).JControlValve.OpenPctInfo.GetInterpolatedValue(100, 1, True, False, 0)
                    End If
                End If
            End If
        End With

        Vol_Flow_STP = CSng(Abs(mdot) / (NORMAL_DENSITY / 0.06242796548856326 * 0.0006123952777777778))    'VOLUME FLOW AT STP

        With GlobalMod.PipeObj(Pipe)
            ' Do following step for choked cases
            If .OutputTemperatureStatic(Pend) <= 0 Or .OutputPressureStatic(Pend) <= 0 Then
                Call GetPandTStatic(Pipe, .OutputPressureStag(Pend), .OutputTemperatureStag(Pend), .OutputMachNumber(Pend), .OutputGamma(Pend), .OutputRg(Pend), Pdum, Tdum, -1)
            Else
                Tdum = .OutputTemperatureStatic(Pend)
                Pdum = .OutputPressureStatic(Pend)
            End If

            MuxU = mu(Pipe, Tdum, Pdum)
            If SolverError = SolverErrorEnum.STMCALC_ERROR Then Exit Function

            Re_Pipe = CSng(MuxU / STP_DENSITY / 10.7639111056)    'PIPE KINEMATIC VISCOSITY
            IDPipe = CSng(.IDFeet(diaChangeEnum.diaSolverReduced) / 0.08333333)
        End With

        ' The volume flow at STP is divided by the kinematic viscosity and by √(loss·FL). The
        ' result is then scaled by the fourth root of (FL·loss)²/(N2·D⁴)+1, with D taken in inches
        ' from IDFeet.
        ReynoldsNumber = CSng(Cv * FD * Vol_Flow_STP / (Re_Pipe * Sqrt(ValveLoss * FL)) * ((FL * ValveLoss) ^ 2.0# / (N2 * IDPipe ^ 4.0#) + 1.0#) ^ 0.25)
        ReynoldsValve = ReynoldsNumber

    End Function

    ''' <summary>
    ''' Rg and Z1 are ByRef optionals, so a negative Rg is replaced by Rg_Prop(1) and written back
    ''' to the caller. P1 and T1 are ByVal, so clamping them to the limits does not reach the
    ''' caller.
    ''' </summary>
    Friend Function rho(ByRef Pipe As Integer, ByVal P1 As Double, ByVal T1 As Double, Optional ByRef Rg As Double = -1, Optional ByRef Z1 As Double = -1) As Double

        'Returns density
        Dim PCalc As Double
        Dim ChempakStatus As Integer

        If Rg < 0 Then Rg = Rg_Prop(1)
        P1 = PressureLimit(P1)
        T1 = TemperatureLimit(T1)
        ' A positive Z1 from the caller skips the property database and uses the real-gas relation
        ' P/(T·Z·Rg). The other branches choose a property source by DatabaseSource. Any source
        ' not listed returns 0.
        If Z1 > 0 Then
            PCalc = P1 / (T1 * Z1 * Rg * 5.40395279239963)
        Else
            Select Case SystemData.DatabaseSource
                Case 1
                    ' Z1 is computed here and, being ByRef, is passed back to the caller along
                    ' with the density.
                    Z1 = Z(CShort(Pipe), P1, T1, 1)
                    PCalc = P1 / (T1 * Z1 * Rg * 5.40395279239963)
                Case 2
                    ' A negative Pipe index is taken to mean a junction, so its absolute value
                    ' selects the junction whose concentrations are loaded.
                    If Pipe >= 0 Then
                        AFTSetConcentrations(NumberOfPureFluids, Pipe, objtypesEnum.objtypePipe, SolutionData.ConcentrationBalance)
                    Else
                        AFTSetConcentrations(NumberOfPureFluids, Math.Abs(Pipe), objtypesEnum.objtypeJct, SolutionData.ConcentrationBalance)
                    End If
                    PCalc = RENVEVIAGetChempakPropertyPT(2, P1, T1, 0, ChempakStatus, 0, True, 1)
                Case 4
                    PCalc = SteamCalcProp(FLUID.stmcalcPropEnum.stmcalcPressure, FLUID.stmcalcPropEnum.stmcalcTemperature, FLUID.stmcalcPropEnum.stmcalcDensity, P1, T1)
                Case 6
                    PCalc = RefProp.GetProperty_FromPT(RefProp.DynamicPropertyEnum.Density, P1, T1, GlobalMod.PipeObj(Pipe).FluidComposition, 1)
            End Select
        End If

        rho = PCalc

    End Function

    ''' <summary>
    ''' Combines the per-segment InternalPipeResults of a pipe, which run from station 0 to
    ''' NumSegments. Type 10 gives the inlet-to-outlet pressure change, with its sign flipped for
    ''' negative flow. Types 18/24, 19, 20 and 21 sum the friction, component, acceleration and
    ''' hydrostatic pressure drops over segments 1 to NumSegments. Any other type returns 0.
    ''' </summary>
    Friend Function GetPipeInternalOutputVar(ByRef PipeIndex As Integer, ByRef OutType As Integer) As Double

        Dim i As Long
        Dim TempTotal As Double
        Dim NumSegments As Long

        NumSegments = ActualPipeResultsSegments(PipeIndex)
        TempTotal = 0
        Select Case OutType
            Case 10
                TempTotal = InternalPipeResults(PipeIndex, 0).p - InternalPipeResults(PipeIndex, NumSegments).p
                If PipeObj(PipeIndex).OutputFlowPipe < 0 Then TempTotal = -TempTotal

            Case 21
                For i = 1 To NumSegments
                    TempTotal = TempTotal + InternalPipeResults(PipeIndex, i).dp_hydro
                Next i

            Case 20
                For i = 1 To NumSegments
                    TempTotal = TempTotal + InternalPipeResults(PipeIndex, i).dp_accel
                Next i

            Case 19
                For i = 1 To NumSegments
                    TempTotal = TempTotal + InternalPipeResults(PipeIndex, i).dp_component
                Next i

            Case 18, 24
                For i = 1 To NumSegments
                    TempTotal = TempTotal + InternalPipeResults(PipeIndex, i).dp_friction
                Next i
        End Select

        GetPipeInternalOutputVar = TempTotal

    End Function

    ''' <summary>
    ''' EndPoint 1 or 2 selects a pipe end, and 0 averages the two ends. The density is
    ''' pressure/(T·Z·Rg) scaled by the constant shown, always using Rg from OutputRg(1).
    ''' </summary>
    Private Function DensityFromPT(ByRef Pipe As Integer, ByVal EndPoint As Integer) As Double
        'This routine needs a pipe index, "Pipe", and a direction "EndPoint"
        'indicating the PSTAG and TSTAG pressure most to determine density from.

        Dim FACTOR_NO_LARGER_THAN_5 As Single = 0.18504973F

        Dim RhoStag As Double
        Dim Rg As Double
        Dim PstagTemp As Double, TstagTemp As Double

        With PipeObj(Pipe)
            Rg = .OutputRg(1)
            ' With no velocity, the static and stagnation states coincide, so the stored
            ' stagnation P and T are used directly. An EndPoint of 0 is treated as end 1 in this
            ' case.
            If VelocityInPipe(Pipe, EndPoint) = 0 Then
                If EndPoint = 0 Then EndPoint = 1
                DensityFromPT = FACTOR_NO_LARGER_THAN_5 * .OutputPressureStag(EndPoint) / (.OutputTemperatureStag(EndPoint) * .OutputZ(EndPoint) * Rg)
            Else
                If EndPoint <> 0 Then
                    ' PstagTemp and TstagTemp receive the pressure and temperature returned by
                    ' GetPandTStatic for this end, and the density is built from those.
                    GetPandTStatic(Pipe, .OutputPressureStag(EndPoint), .OutputTemperatureStag(EndPoint), .OutputMachNumber(EndPoint), .OutputGamma(EndPoint), Rg, PstagTemp, TstagTemp, -1)
                    DensityFromPT = FACTOR_NO_LARGER_THAN_5 * PstagTemp / (TstagTemp * .OutputZ(EndPoint) * Rg)
                Else
                    GetPandTStatic(Pipe, .OutputPressureStag(1), .OutputTemperatureStag(1), .OutputMachNumber(1), .OutputGamma(1), Rg, PstagTemp, TstagTemp, -1)
                    RhoStag = PstagTemp / (TstagTemp * .OutputZ(1) * Rg)
                    GetPandTStatic(Pipe, .OutputPressureStag(2), .OutputTemperatureStag(2), .OutputMachNumber(2), .OutputGamma(2), Rg, PstagTemp, TstagTemp, -1)
                    ' RhoStag keeps the end-1 value unscaled, and the scale factor is applied
                    ' once, to the average of the two ends' densities.
                    DensityFromPT = FACTOR_NO_LARGER_THAN_5 * 0.5 * (RhoStag + PstagTemp / (TstagTemp * .OutputZ(2) * Rg))
                End If
            End If
        End With

    End Function

    ''' <summary>
    ''' Applies the isentropic ratio (1+(γ−1)/2·M²)^(1/(γ−1)) to the static density. For example, γ
    ''' 1.4 and M 0.5 give 1.05^2.5 ≈ 1.13 times the static density. Zero or a negative EndPoint
    ''' averages the stagnation densities of both ends.
    ''' </summary>
    Friend Function DensityStagnationInPipe(ByRef Pipe As Integer, ByVal EndPoint As Integer) As Double

        Dim d1 As Double, d2 As Double, staticDensity As Double

        With PipeObj(Pipe)
            If EndPoint > 0 Then
                staticDensity = DensityStaticInPipe(Pipe, EndPoint)
                DensityStagnationInPipe = staticDensity * (1.0# + 0.5 * (.OutputGamma(EndPoint) - 1.0#) * .OutputMachNumber(EndPoint) ^ 2.0#) ^ (1 / (.OutputGamma(EndPoint) - 1.0#))
            Else
                d1 = DensityStaticInPipe(Pipe, 1) * (1.0# + 0.5 * (.OutputGamma(1) - 1.0#) * .OutputMachNumber(1) ^ 2.0#) ^ (1 / (.OutputGamma(1) - 1.0#))
                d2 = DensityStaticInPipe(Pipe, 2) * (1.0# + 0.5 * (.OutputGamma(2) - 1.0#) * .OutputMachNumber(2) ^ 2.0#) ^ (1 / (.OutputGamma(2) - 1.0#))
                DensityStagnationInPipe = 0.5 * (d1 + d2)
            End If
        End With

    End Function

    Friend Function DensityStaticInPipe(ByRef Pipe As Integer, ByVal EndPoint As Integer, Optional ByRef mdot As Double = -1.0E+20) As Double

        'Returns pipe static density.

        Dim zero As Double = 0.0001
        Dim mdot_Pipe As Double
        Dim VelPipe As Double

        With PipeObj(Pipe)
            ' The default −1.0E+20 means no mass flow was supplied. Any value above the threshold
            ' shown counts as supplied, and its absolute value is used. Otherwise the pipe's own
            ' output flow is used.
            If mdot > -1.2157665459056929E+19 Then
                mdot_Pipe = Abs(mdot)
            Else
                mdot_Pipe = Abs(.OutputFlowPipe)
            End If
            If EndPoint > 0 Then
                VelPipe = Abs(VelocityInPipe(Pipe, EndPoint))
            Else
                VelPipe = Abs(0.5 * (VelocityInPipe(Pipe, 1) + VelocityInPipe(Pipe, 2)))
            End If

            ' Continuity gives density = mdot/(Area·V). When the velocity is under 0.0001 or the
            ' flow is zero, that quotient is unusable, so the density is taken from the stored
            ' pressure and temperature instead.
            If VelPipe < zero Or mdot_Pipe <= 0 Then
                DensityStaticInPipe = DensityFromPT(Pipe, EndPoint)
            Else
                DensityStaticInPipe = Abs(mdot_Pipe / (.Area(diaChangeEnum.diaSolverReduced) * VelPipe))
            End If
        End With

    End Function

    ''' <summary>
    ''' Tracks the error of a repeated local calculation across calls through the ByRef LocalCount
    ''' and LocalMinimum. A negative count starts tracking fresh. Each call that does not beat the
    ''' smallest error so far counts one more, and after 20 such calls the iteration is reported.
    ''' </summary>
    Private Sub DetectLocalIteration(ByRef ObjNumber As Integer, ByRef IterProperty As String, ByRef RoutineID As Integer, ByRef LocalError As Double, ByRef LocalTolerance As Double, ByRef LocalCount As Integer, ByRef LocalMinimum As Double)

        ' NOTE: Tracks the smallest local error. If it does not improve within
        ' the search limit of iterations, the local iteration is reported.
        If LocalCount < 0 Then
            LocalMinimum = LocalError
            LocalCount = 0
            Exit Sub
        End If

        If LocalError < LocalMinimum Then
            LocalMinimum = LocalError
            LocalCount = 0
        Else
            If LocalCount >= 20 Then
                SetLocalIterationStrings(ObjNumber, IterProperty, RoutineID, LocalError, LocalTolerance)
                ' Setting LocalCount to −2 makes the next call restart tracking from that call's
                ' error, so the report is not repeated on every later call.
                LocalCount = -2
            Else
                LocalCount = LocalCount + 1
            End If
        End If

    End Sub

    ''' <summary>
    ''' Estimates the gamma correction by central difference at ±1% of P1. Despite their names,
    ''' Density1 and the other density variables hold specific volume, 1/rho. The result is
    ''' −(v/P)·ΔP/Δv, which comes to 1 for an ideal gas. For example, v+ = v/1.01 and v− = v/0.99
    ''' give about 0.9999.
    ''' </summary>
    Private Function GammaCorrection(ByRef Pipe As Integer, ByRef P1 As Double, ByRef T1 As Double, Optional ByRef Rg As Double = -1) As Double
        On Error GoTo OnErrorHandler
        Dim DeltaPressure As Single, Density1 As Double
        Dim PRatio As Double, PPlus As Double, PMinus As Double
        Dim density_Plus As Double, density_minus As Double

        ' GammaAccuracy 2 turns the correction off, so the caller's gamma is used unchanged.
        If SystemData.GammaAccuracy = 2 Then
            ' DO NOT APPLY NON-YF GAMMA CORRECTION.
            GammaCorrection = 1
            Exit Function
        End If

        DeltaPressure = CSng(0.01 * P1)
        If Rg < 0 Then
            ' When no Rg is supplied, it comes from this pipe, or from pipe 1 for a non-positive
            ' index, and it is written back to the caller.
            If Pipe > 0 Then
                Rg = PipeObj(Pipe).OutputRg(1)
            Else
                Rg = PipeObj(1).OutputRg(1)
            End If
        End If
        Density1 = 1.0# / rho(Pipe, P1, T1, Rg)
        ' On a property error the function exits without setting a value, so it returns 0.
        If SolverError = SolverErrorEnum.STMCALC_ERROR Then Exit Function

        PPlus = P1 + DeltaPressure
        PMinus = P1 - DeltaPressure
        density_Plus = 1.0# / rho(Pipe, PPlus, T1, Rg)
        density_minus = 1.0# / rho(Pipe, PMinus, T1, Rg)
        PRatio = Density1 / P1
        GammaCorrection = -PRatio * (PPlus - PMinus) / (density_Plus - density_minus)

        Exit Function
' Any runtime error, such as a zero divisor, gives a neutral correction of 1 rather than stopping
' the solver.
OnErrorHandler:
        Err.Number = 0
        GammaCorrection = 1.0#
    End Function

    ''' <summary>
    ''' A user gamma is used only when GammaSource is 1 and the user value exceeds 1. Otherwise
    ''' gamma comes from the selected property database, is clamped to the range 1.0001 to 3, and is
    ''' multiplied by GammaCorrection unless GetUncorrectedGamma is set.
    ''' </summary>
    Friend Function GammaInPipe(ByVal Pipe As Integer, ByVal T As Double, ByVal p As Double, ByRef CP1 As Single, Optional ByRef GetUncorrectedGamma As Boolean = False) As Double
        Dim Gamma As Double, Rg As Double
        Dim ChempakStatus As Integer

        If SystemData.GammaSource = 1 And SystemData.GammaUser > 1 Then
            GammaInPipe = SystemData.GammaUser
        Else

            Select Case SystemData.DatabaseSource
                Case 1
                    Rg = PipeObj(1).OutputRg(1)
                    ' For this source, gamma is cp/(cp−Rg), using pipe 1's gas constant whatever
                    ' Pipe is passed.
                    Gamma = CP1 / (CP1 - Rg)
                Case 2
                    Call AFTSetConcentrations(NumberOfPureFluids, Pipe, objtypesEnum.objtypePipe, SolutionData.ConcentrationBalance)
                    Gamma = RENVEVIAGetChempakPropertyPT(11, p, T, 0, ChempakStatus, 0, True, 1)
                Case 4
                    Gamma = SteamCalcProp(FLUID.stmcalcPropEnum.stmcalcPressure, FLUID.stmcalcPropEnum.stmcalcTemperature, FLUID.stmcalcPropEnum.stmcalcGamma, p, T)
                Case 6
                    Gamma = RefProp.GetProperty_FromPT(RefProp.DynamicPropertyEnum.Gamma, p, T, GlobalMod.PipeObj(Pipe).FluidComposition, 1)
            End Select

            ' A DatabaseSource outside the listed cases leaves Gamma at 0, which this clamp raises
            ' to 1.0001.
            If Gamma < 1 Then Gamma = 1.0001
            If Gamma > 3 Then Gamma = 3.0
            If GetUncorrectedGamma = False Then
                GammaInPipe = GammaCorrection(Pipe, p, T, -1) * Gamma
            Else
                GammaInPipe = Gamma
            End If
        End If

    End Function

    ' Returns index for any junction that uses "MixName"
    Private Function GetAnyJctWhichUsesMixture(ByRef MixName As String) As Integer

        ' Junctions are scanned in index order, so the lowest-numbered match is returned. Only
        ' junction types 1 to 4 carry a fluid name here. A trailing parenthetical is removed
        ' before the name is compared, and 0 is returned when no junction matches.
        Dim jct As Integer, str1 As String
        GetAnyJctWhichUsesMixture = 0
        For jct = 1 To GlobalMod.MaxJctIndex
            str1 = ""
            With GlobalMod.JctObj(jct)
                Select Case .JctType
                    Case 2
                        str1 = .JTank.FluidName
                    Case 3
                        str1 = .JFlowKnown.FluidName
                    Case 4
                        str1 = .JPresKnown.FluidName
                    Case 1
                        str1 = .JBranch.FluidName
                End Select
            End With
            If RemoveEndParentheticalString(str1) = MixName Then
                GetAnyJctWhichUsesMixture = jct
                Exit For
            End If

        Next jct

    End Function

End Module
