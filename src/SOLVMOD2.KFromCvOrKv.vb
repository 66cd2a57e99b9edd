' Finds the loss factor K across a valve, check valve, relief valve or control valve junction from
' the valve's Cv or Kv for a known mass flow, and estimates the static pressure just past the
' valve. K_From_Cv_Or_Kv_Arrow reads upstream stagnation conditions and downstream pressure from
' the pipes on each side, using the sign of mdot to tell which side is upstream. It solves for the
' exit static pressure with a damped Newton iteration when flow is turbulent, or with the
' non-turbulent Fr correction otherwise. It writes the resulting exit state, FR and ReV back to
' the pipe and junction objects. CalcDownStream_Pressure_NonTurb applies the same non-turbulent
' pressure relation to a single pipe end. Get_Cv_BalancedReliefValve supplies a pressure-dependent
' Cv and its line coefficients for balanced relief valves.
Partial Module SOLVMOD2

    'UPSTREAM
    '---------------------------------------------------------------------------------
    Friend Function K_From_Cv_Or_Kv_Arrow(ByRef JctIndex As Integer, ByRef mdot As Double, Optional ByRef Cv1 As Single = -1.0!, Optional ByRef Xt1 As Single = -1.0!) As Single
        'UPSTREAM CERTIFIED 3/22/2017, 5/14/2018'
        'Calculate K factor across a valve both upstream and downstream for phantom pipe
        '------------------------------------------------------------------------------------------
        'Valve Sizing Coefficient Cv is defined as the flow in gal/min of water at 60 degrees 
        'Fahrenheit that will flow through the valve with a 1 psi pressure drop

        Dim Cv, Cv2, CvA, CvB, CvCalc As Double
        Dim Xt2, XtA, XtB, XtCalc As Double
        Dim PipeInd, DownPipeInd, ExitPipe, Pupstream As Integer
        Dim ip As Integer
        Dim FD, FL, Fp As Single
        Dim ID1 As Single
        Dim Gammam, rhom, Pm, Pu, Pr, Pe, Tm, TmStag As Double
        Dim ReV, ReVCheck As Single
        ' Fr is set only on the non-turbulent paths, so a fully turbulent solve stores an FR of 0
        ' on the junction.
        Dim Fr As Single = 0
        Dim FrTurb, FrLam As Single
        Dim RhoFactor, ValveY As Single
        Dim lden, epd, Ob, A8, N6 As Double
        Dim Coef0, Coef1, Coef2, Coef3, CvTerm, MdotTerm As Double
        Dim Term1, Term2, Term3, Term4, Term5, Term6 As Double
        Dim Errcrit, Err0, ErrPrev, FuncVal, dFunc, CvStep As Double
        Dim Pstat, PExit, PeSquared, DpRatio As Double
        Dim MAX_ITER, iter As Long
        Dim Iter1 As Integer
        Dim ValveExitMach, ZExit, GammaExit, HExit, TExitStag, TExitStatic As Double
        Dim Nofluid As Boolean

        ' Counts passes through UnbalancedCheck and NonTurbulent, so that jumping back and forth
        ' between the turbulent and non-turbulent solves is cut off after 100 passes.
        Dim ValveIterate As Integer = 0
        'Initialize values
        Dim NeedIteration As Boolean
        ' Stays True unless an unbalanced relief valve with ValveType 1 is found below; only that
        ' case runs the coupled Cv and pressure iteration at UnbalancedCheck.
        NeedIteration = True

        With JctObj(JctIndex)

            ' Zero flow gives K = 0 before any pipe data is read, which also avoids dividing by
            ' mdot squared at the end.
            If mdot = 0.0# Then Return 0.0!

            ' For positive flow, PipeIndex(1) is the upstream pipe and PipeIndex(2) is downstream.
            ' For negative flow the roles swap, and PipeIndex(1) becomes the downstream side.
            If mdot > 0.0# Then
                'Get P1, T1
                PipeInd = JctObj(JctIndex).PipeIndex(1)

                ' With ReliefValveType 3 the downstream pressure is taken from P_Exit instead of
                ' from a pipe, and static and stagnation pressure are treated as equal.
                If ReliefValveType(JctIndex) = 3 Then
                    'Cv is constant
                    Nofluid = False
                    Pr = P_Exit(JctIndex)
                    Pe = Pr
                Else
                    ' With two pipes attached, the downstream static pressure comes from that
                    ' pipe's Mach number and temperatures. Otherwise the junction's own stagnation
                    ' pressure is used for both Pr and Pe.
                    If .NumberOfPipes = 2 Then
                        'Have enough information to do full iteration to get updated Cv.
                        Nofluid = False
                        DownPipeInd = JctObj(JctIndex).PipeIndex(2)
                        ip = FindPipeEndpoint(DownPipeInd, JctIndex)
                        With PipeObj(DownPipeInd)
                            Pr = .OutputPressureStag(ip)
                            Pe = PStatic(DownPipeInd, Pr, .OutputMachNumber(ip), .OutputGamma(ip), .OutputRg(ip), .OutputTemperatureStag(ip), .OutputTemperatureStatic(ip))
                        End With
                    Else
                        'Have to use exit pressure. Cv is only approximation.
                        Nofluid = False
                        Pr = .OutputPressureStag
                        Pe = Pr
                    End If
                End If
                ' A zero downstream pressure returns the default value 0 from the function, before
                ' any density or Cv work is done.
                If Pr = 0.0# Then Exit Function

                'Get Density from Pstag and Tstag of upstream pipe
                With PipeObj(PipeInd)
                    ip = FindPipeEndpoint(PipeInd, JctIndex)
                    Pu = .OutputPressureStag(ip)
                    ' Pm and Tm are the upstream static pressure and temperature. All the Cv
                    ' pressure-drop equations below are written in terms of Pm.
                    GetPandTStatic(PipeInd, Pu, .OutputTemperatureStag(ip), .OutputMachNumber(ip), .OutputGamma(ip), .OutputRg(ip), Pm, Tm)
                    rhom = DensityFromPT(PipeInd, ip)
                    ' Gammam is the upstream gamma divided by 1.4. The choked pressure-drop ratio
                    ' used below is Gammam·Xt2; for example, gamma 1.4 and Xt2 0.7 give a limit of
                    ' 0.7.
                    Gammam = .OutputGamma(ip) / 1.4
                End With
                If Pu = 0.0# Then Exit Function
            Else

                'Get P2, T2
                DownPipeInd = JctObj(JctIndex).PipeIndex(1)
                Nofluid = False
                ' Negative flow with two pipes takes upstream conditions from PipeIndex(2). With
                ' one pipe, the junction's stagnation values are used and static is set equal to
                ' stagnation.
                If .NumberOfPipes = 2 Then
                    'Have enough information to do full valve iteration to compute final Cv
                    PipeInd = JctObj(JctIndex).PipeIndex(2)
                    ip = FindPipeEndpoint(PipeInd, JctIndex)
                    With PipeObj(PipeInd)
                        Pu = .OutputPressureStag(ip)
                        rhom = DensityFromPT(PipeInd, ip)
                        TmStag = .OutputTemperatureStag(ip)
                        GetPandTStatic(PipeInd, Pu, TmStag, .OutputMachNumber(ip), .OutputGamma(ip), .OutputRg(ip), Pm, Tm)
                        Gammam = .OutputGamma(ip) / 1.4
                    End With
                Else
                    'Have to use exit pressure. Cv is only approximation.
                    DownPipeInd = JctObj(JctIndex).PipeIndex(1)
                    Pu = .OutputPressureStag
                    Pm = Pu
                    ' PipeInd 0 marks that no upstream pipe exists. The density branch below and
                    ' the ID fallbacks use it to choose the downstream pipe instead.
                    PipeInd = 0
                    TmStag = .OutputTemperatureStag
                    Tm = TmStag
                End If

                ' A zero upstream pressure leaves with 0 here as well, since Pu is the reference
                ' for the K formula.
                If Pu = 0.0# Then Exit Function
                'Use piece of code to calculate static pressure only
                With PipeObj(DownPipeInd)
                    ip = FindPipeEndpoint(DownPipeInd, JctIndex)
                    Pr = .OutputPressureStag(ip)
                    Pe = PStatic(DownPipeInd, Pr, .OutputMachNumber(ip), .OutputGamma(ip), .OutputRg(ip), .OutputTemperatureStag(ip), .OutputTemperatureStatic(ip))
                End With
                If Pr = 0.0# Then Exit Function

                ' An upstream pipe gives density from its own end state. Otherwise, density is
                ' evaluated on the downstream pipe at the junction's Pm and Tm.
                If PipeInd > 0 Then
                    'Get rhom from stagnation pressure and temperature (Do as if approaching flow)
                    ip = FindPipeEndpoint(PipeInd, JctIndex)
                    rhom = DensityFromPT(PipeInd, ip)
                Else
                    'Calculate downstream pipe density at approaching point, which by definition has same static pressure as leaving point.
                    'Must divert as leaving flow so that calculations will be based on current downstream conditions.
                    ip = FindPipeEndpoint(DownPipeInd, JctIndex)
                    rhom = rho(DownPipeInd, Pm, Tm)
                    ' A steam property failure inside rho is reported through SolverError, and K
                    ' is returned as 0.
                    If SolverError = SolverErrorEnum.STMCALC_ERROR Then Return 0.0!
                    Gammam = PipeObj(DownPipeInd).OutputGamma(ip) / 1.4
                End If
            End If

            ' Each valve type fills the same inputs: Cv2 (Kv is converted to Cv), Xt2, Fp, FD, FL
            ' and the valve diameter ID1.
            If .JctType = JunctionTypeEnum.Valve Then
                If .JValve.LossType = LossTypeEnum.KvValue Then
                    Cv = .JValve.LossValue(GlobalMod.diaChangeEnum.diaSolver) * .JValve.LossMultiplierValue
                    Cv2 = UNITS.Kv_To_Cv(Cv)
                Else
                    Cv2 = .JValve.LossValue(GlobalMod.diaChangeEnum.diaSolver) * .JValve.LossMultiplierValue
                End If
                Xt2 = .JValve.XT(GlobalMod.diaChangeEnum.diaSolver)
                Fp = .JValve.Fp ' Fp should always be  1.0, unless the user changed model internal settings
                FD = .JValve.FD
                FL = .JValve.FL * .JValve.FLMultiplier

                ' When Fp is not 1, the solver-side XTP value replaces XT. The rest of the code
                ' then uses Xt2 unchanged.
                If Fp <> 1.0! Then
                    Xt2 = .JValve.XTPSolver  ' With Fp <> 1 we consider XTP = XT * Fp^2
                End If

                ' ID1 is taken first from the valve's own solver diameter, then from the upstream
                ' pipe, then from the downstream pipe. Dividing by 0.08333333 is the same as
                ' multiplying by 12, so a diameter of 0.5 becomes 6.
                If .JValve.IDSolver > 0.0! Then
                    'Used inside iteration
                    ID1 = .JValve.IDSolver * .JValve.IDMultiplier / 0.08333333
                ElseIf PipeInd > 0 Then
                    ID1 = PipeObj(PipeInd).IDFeet(GlobalMod.diaChangeEnum.diaSolverReduced) / 0.08333333
                ElseIf DownPipeInd > 0 Then
                    ID1 = PipeObj(DownPipeInd).IDFeet(GlobalMod.diaChangeEnum.diaSolverReduced) / 0.08333333
                End If
            ElseIf .JctType = JunctionTypeEnum.CheckValve Then
                If .JCheckValve.LossType = LossTypeEnum.KvValue Then
                    Cv = .JCheckValve.LossValue(GlobalMod.diaChangeEnum.diaSolver) * .JCheckValve.LossMultiplierValue
                    Cv2 = UNITS.Kv_To_Cv(Cv)
                Else
                    Cv2 = .JCheckValve.LossValue(GlobalMod.diaChangeEnum.diaSolver) * .JCheckValve.LossMultiplierValue
                End If
                Xt2 = .JCheckValve.XTSolver
                Fp = .JCheckValve.Fp
                FD = .JCheckValve.FD
                FL = .JCheckValve.FL * .JCheckValve.FLMultiplier

                If Fp <> 1.0! Then
                    Xt2 = .JCheckValve.XTPSolver
                End If

                If .JCheckValve.IDSolver > 0.0! Then
                    'Used inside iteration
                    ID1 = .JCheckValve.IDSolver * .JCheckValve.IDMultiplier / 0.08333333
                ElseIf PipeInd > 0 Then
                    ID1 = PipeObj(PipeInd).IDFeet(GlobalMod.diaChangeEnum.diaSolverReduced) / 0.08333333
                ElseIf DownPipeInd > 0 Then
                    ID1 = PipeObj(DownPipeInd).IDFeet(GlobalMod.diaChangeEnum.diaSolverReduced) / 0.08333333
                End If
            ' For relief valves, Cv depends on upstream pressure. It is fixed from Kv or the loss
            ' value, set to MaxCv during blowoff, or taken from the balanced or unbalanced Cv
            ' curves.
            ElseIf .JctType = JunctionTypeEnum.ReliefValve Then
                Select Case .JReliefValve.LossType
                    Case LossTypeEnum.KvValue
                        Cv = .JReliefValve.LossValue(GlobalMod.diaChangeEnum.diaSolver) * .JReliefValve.LossMultiplierValue
                        Cv2 = UNITS.Kv_To_Cv(Cv)
                    Case LossTypeEnum.CvFL, LossTypeEnum.KvXT
                        If JctObj(JctIndex).SpecialCondition = 2 Then
                            'Use max cv for blowoff
                            Cv2 = .JReliefValve.MaxCv * .JReliefValve.LossMultiplierValue
                        Else
                            If .JReliefValve.Balanced Then
                                Call Get_Cv_BalancedReliefValve(JctIndex, Pm, Cv2, CvB, CvA)
                            Else
                                ' Only an unbalanced valve with ValveType 1 clears NeedIteration.
                                ' That sends it through the coupled Cv and exit-pressure loop
                                ' instead of the fixed-Cv cubic.
                                If .JReliefValve.ValveType = 1 Then
                                    NeedIteration = False
                                Else
                                    NeedIteration = True
                                End If
                                Call Get_Cv_UnBalancedReliefValve(JctIndex, Pm, Pe, Cv2, CvB, CvA, False)
                            End If
                            ' The multiplier is applied after the curve lookup, so CvA and CvB
                            ' returned by the helpers stay unscaled.
                            Cv2 = Cv2 * .JReliefValve.LossMultiplierValue
                        End If
                    Case Else
                        Cv2 = .JReliefValve.LossValue(GlobalMod.diaChangeEnum.diaSolver) * .JReliefValve.LossMultiplierValue
                End Select

                ' Xt2 is derived from the chosen Cv2. Both values are written back and the loss
                ' factor is refreshed before the solve, so the junction reflects the current
                ' opening even if the function exits early.
                Call Get_Xt_From_Cv(JctIndex, Cv2, Xt2, XtA, XtB)
                .JReliefValve.VariableCvValue = CSng(Cv2)
                .JReliefValve.VariableXtValue = CSng(Xt2)
                .JReliefValve.UpdateLossFactor(GlobalMod.diaChangeEnum.diaInput, True)

                Fp = .JReliefValve.Fp
                FD = .JReliefValve.FD
                FL = .JReliefValve.FL * .JReliefValve.FLMultiplier

                If Fp <> 1.0! Then
                    Xt2 = .JReliefValve.XTPSolver
                End If
                If .JReliefValve.IDSolver > 0.0! Then
                    'Used inside iteration
                    ID1 = .JReliefValve.IDSolver * .JReliefValve.IDMultiplier / 0.08333333
                ElseIf PipeInd > 0 Then
                    ID1 = PipeObj(PipeInd).IDFeet(GlobalMod.diaChangeEnum.diaSolverReduced) / 0.08333333
                ElseIf DownPipeInd > 0 Then
                    ID1 = PipeObj(DownPipeInd).IDFeet(GlobalMod.diaChangeEnum.diaSolverReduced) / 0.08333333
                End If
            ' Control valves are sized from their full-open Cv and XT, with FL and FD fixed at 1.
            ElseIf .JctType = JunctionTypeEnum.ControlValve Then
                If .JControlValve.LossType = LossTypeEnum.KvValue Then
                    Cv = .JControlValve.FullOpenLoss
                    Cv2 = UNITS.Kv_To_Cv(Cv)
                Else
                    Cv2 = .JControlValve.FullOpenLoss
                End If
                Xt2 = .JControlValve.FullOpenXT
                Fp = .JControlValve.Fp
                If Fp <> 1.0! Then
                    Xt2 = .JControlValve.XTPSolver
                End If
                FD = 1.0!
                FL = 1.0!
                If .JControlValve.IDSolver > 0.0! Then
                    'Used inside iteration
                    ID1 = .JControlValve.IDSolver / 0.08333333
                ElseIf PipeInd > 0 Then
                    ID1 = PipeObj(PipeInd).IDFeet(GlobalMod.diaChangeEnum.diaSolverReduced) / 0.08333333
                ElseIf DownPipeInd > 0 Then
                    ID1 = PipeObj(DownPipeInd).IDFeet(GlobalMod.diaChangeEnum.diaSolverReduced) / 0.08333333
                End If
            End If
            ' N6 enters only through CvTerm, as (Cv2·N6·Fp) squared.
            N6 = 63.3
        End With

        ' FL divides the laminar Fr factor later, so a zero value is replaced by 1. FD is
        ' defaulted the same way.
        If FL = 0.0! Then FL = 1.0!
        If FD = 0.0! Then FD = 1.0!

        ' ExitPipe gives the gas constant for RhoFactor in the non-turbulent equations. Without a
        ' downstream pipe, the upstream pipe stands in.
        If DownPipeInd > 0 Then
            'using downstream pipe
            ExitPipe = DownPipeInd
        Else
            'no downstream pipe use phantom pipe's FR on side of pipe the fluid originates
            ExitPipe = PipeInd
        End If

        If Not Nofluid Then

            ' The Reynolds number uses the current Cv2 only for the ValveType 1 unbalanced case.
            ' The other cases call ReynoldsValve without a Cv.
            If Not NeedIteration Then
                ReV = ReynoldsValve(JctIndex, mdot, Cv2)
            Else
                'Cv is only approximation when using Pr instead of Pm
                ReV = ReynoldsValve(JctIndex, mdot)
            End If

            ' At or below 10000 the valve is treated as non-turbulent and the Fr-corrected
            ' equation is used instead of the cubic.
            If ReV <= 10000 Then GoTo NonTurbulent

' Re-entered from the non-turbulent branches when a later Reynolds check comes out above 10000.
' When NeedIteration is True, execution falls straight through to the fixed-Cv cubic.
UnbalancedCheck:
            If Not NeedIteration Then
                '*****Find P2 iteratively*****
                ValveIterate += 1
                ' After 100 regime switches the function jumps past all result storage and returns
                ' 0.
                If ValveIterate > 100 Then
                    If Not EXE_Mode Then
                        Debug.Print("K_FROM_CV_OR_KV: Valve Exit Pressure estimation exceeds 100 iterations.  No convergence.  Solution not reliable.  No Re value.")
                    End If
                    GoTo IVInvalidEndExit
                End If

                MAX_ITER = 100000
                iter = 0
                Err0 = 1
                Errcrit = 0.00001
                ' A non-positive guess, or one above the upstream static pressure, is replaced by
                ' 90% of Pm; for example, Pm 100 starts at 90.
                If (Pe <= 0.0#) Or (Pe > Pm) Then Pe = Pm * 0.9 'Make initial estimate if Pe <= 0.
                Pstat = Pe

                Iter1 = 0
                Do
                    Iter1 += 1
                    ' Each pass re-evaluates the valve's Cv and Xt at the trial exit pressure, so
                    ' the residual and its slope include how the opening changes with pressure.
                    Do Until Err0 < Errcrit Or iter > MAX_ITER
                        iter += 1
                        PExit = Pstat
                        Call Get_Cv_UnBalancedReliefValve(JctIndex, Pm, Pstat, Cv2, CvB, CvA, True)
                        Cv2 = Cv2 * JctObj(JctIndex).JReliefValve.LossMultiplierValue
                        Call Get_Xt_From_Cv(JctIndex, Cv2, Xt2, XtA, XtB)
                        ' The four coefficients expand (Pm − P)·Y² as a cubic in P, where Y = 1 −
                        ' (Pm − P)/(3·Gammam·Xt2·Pm). FuncVal is therefore rhom·(Cv2·N6·Fp)²·(Pm −
                        ' P)·Y² minus (3600·mdot)².
                        Coef0 = 1 - 2 / (3 * Gammam * Xt2) + 1 / (3 * Gammam * Xt2) ^ 2
                        Coef1 = -1 + 4 / (3 * Gammam * Xt2) - 1 / (3 * (Gammam * Xt2) ^ 2)
                        Coef2 = -2 / (3 * Gammam * Xt2 * Pm) + 1 / (3 * Pm * (Gammam * Xt2) ^ 2)
                        Coef3 = -1 / (3 * Gammam * Xt2 * Pm) ^ 2
                        CvTerm = rhom * (Cv2 * N6 * Fp) ^ 2
                        MdotTerm = (mdot * 3600) ^ 2
                        FuncVal = CvTerm * (Coef0 * Pm + Coef1 * Pstat + Coef2 * Pstat ^ 2 + Coef3 * Pstat ^ 3) - MdotTerm
                        ' The derivative terms are written with Cv in the form CvA + CvB·(Pm −
                        ' Pstat) and Xt in the form XtA + Cv·XtB. These are the line coefficients
                        ' returned by the two helper calls.
                        Term1 = Fp ^ 2 * N6 ^ 2 * (CvA + CvB * (Pm - Pstat)) * rhom
                        Term2 = XtA * (3 * CvA * (Pstat + Pm * (-1 + Gammam * XtA)) + CvB * (Pm - Pstat) * (5 * Pstat + Pm * (-5 + 9 * Gammam * XtA)))
                        Term3 = 3 * (CvA + CvB * (Pm - Pstat)) * (CvA * (Pstat + Pm * (-1 + 2 * Gammam * XtA)) + CvB * (Pm - Pstat) * (Pstat + Pm * (-1 + 6 * Gammam * XtA))) * XtB
                        Term4 = 3 * Gammam * Pm * (CvA + CvB * (Pm - Pstat)) ^ 2 * (CvA + 3 * CvB * (Pm - Pstat)) * XtB ^ 2
                        Term5 = Pstat + Pm * (-1 + 3 * Gammam * (XtA + (CvA + CvB * Pm - CvB * Pstat) * XtB))
                        Term6 = 9 * Gammam ^ 2 * Pm ^ 2 * (XtA + (CvA + CvB * (Pm - Pstat)) * XtB) ^ 3
                        dFunc = -1 * (Term1 * (Term2 + Term3 + Term4) * Term5) / Term6
                        Pstat = Pstat - FuncVal / dFunc
                        ' Only 10% of each Newton step is taken. For example, from 90 a full step
                        ' to 80 becomes 89, which keeps the cubic from overshooting into negative
                        ' pressures.
                        Pstat = PExit + (Pstat - PExit) * 0.1
                        ' Convergence is a relative change below 1e-5 between passes. Note that
                        ' PExit must stay nonzero here.
                        Err0 = Math.Abs((Pstat - PExit) / PExit)
                    Loop

                    ' If the drop across the valve has reached the overpressure difference, the
                    ' valve is taken as fully open. MaxCv/√DesignFactor is then fixed and solved
                    ' by the constant-Cv cubic.
                    With JctObj(JctIndex).JReliefValve
                        'Check to make sure the unbalanced valve use the max Cv to pass the maximum flow
                        If Pm - Pstat >= .PrOverpressureDiff Then
                            Cv2 = .MaxCv / JctObj(JctIndex).DesignFactor ^ 0.5
                            Get_Xt_From_Cv(JctIndex, Cv2, Xt2, XtA, XtB)
                            GoTo CubicSolve
                        End If
                    End With

                    ' A first pass that ends at non-positive pressure or runs out of iterations is
                    ' retried once from Pm·SONIC_MACH_NUMBER. A second failure is kept as is.
                    If Iter1 = 1 AndAlso (Pstat <= 0.0# Or iter > MAX_ITER) Then
                        iter = 0
                        Pstat = Pm * SONIC_MACH_NUMBER
                        Err0 = 1
                    Else
                        Exit Do
                    End If
                Loop

                If iter > MAX_ITER AndAlso Not EXE_Mode Then
                    Debug.Print("K_FROM_CV_OR_KV: Valve Exit Pressure iteration did not converge.")
                End If
                Pe = Pstat
                DpRatio = (Pm - Pe) / Pm
                ' Exit pressure is not allowed below the choked limit. For example, Pm 100 and
                ' Gammam·Xt2 0.5 with Pe 40 give a ratio of 0.6, so Pe becomes 50.
                If DpRatio > Gammam * Xt2 Then
                    Pe = Pm * (1.0# - Gammam * Xt2) 'Limit to choked static pressure at the exit
                End If
                ' The converged Cv2 can change the Reynolds number. If the flow is now
                ' non-turbulent, the Cv search at UnbalancedNonTurb takes over.
                ReVCheck = ReynoldsValve(JctIndex, mdot, Cv2)
                If ReVCheck <= 10000 Then GoTo UnbalancedNonTurb
                GoTo StoreResults
            End If

' Constant-Cv solve of the same cubic. The coefficients and CvTerm are computed once because Cv2
' and Xt2 do not change inside this loop.
CubicSolve:
            Coef0 = 1 - 2 / (3 * Gammam * Xt2) + 1 / (3 * Gammam * Xt2) ^ 2
            Coef1 = -1 + 4 / (3 * Gammam * Xt2) - 1 / (3 * (Gammam * Xt2) ^ 2)
            Coef2 = -2 / (3 * Gammam * Xt2 * Pm) + 1 / (3 * Pm * (Gammam * Xt2) ^ 2)
            Coef3 = -1 / (3 * Gammam * Xt2 * Pm) ^ 2
            CvTerm = rhom * (Cv2 * N6 * Fp) ^ 2
            MdotTerm = (mdot * 3600) ^ 2
            MAX_ITER = 100000
            iter = 0
            Err0 = 1
            Errcrit = 0.00001
            Pstat = Pe
            If (Pe <= 0.0#) Or (Pe > Pm) Then
                'Make initial estimate if Pe <= 0.
                Pe = Pm * 0.9
                Pstat = Pm * 0.9
            End If

            Iter1 = 0
            Do
                Iter1 += 1
                ' A zero Cv would make CvTerm and dFunc zero, so the exit is set directly to the
                ' choked pressure instead.
                If Cv2 = 0.0# Then GoTo ZeroCv
                Do Until Err0 < Errcrit Or iter > MAX_ITER
                    iter += 1
                    PExit = Pstat
                    FuncVal = CvTerm * (Coef0 * Pm + Coef1 * Pstat + Coef2 * Pstat ^ 2 + Coef3 * Pstat ^ 3) - MdotTerm
                    ' Analytic derivative of FuncVal with respect to Pstat for fixed Cv.
                    dFunc = CvTerm * (Coef1 + Coef2 * 2 * Pstat + Coef3 * 3 * Pstat ^ 2)
                    Pstat = Pstat - FuncVal / dFunc
                    Pstat = PExit + (Pstat - PExit) * 0.1
                    Err0 = Math.Abs((Pstat - PExit) / PExit)
                Loop
                ' A first result at or below the choked pressure, or an unconverged one, triggers
                ' one restart from Pm·SONIC_MACH_NUMBER.
                If Iter1 = 1 AndAlso (Pstat <= Pm * (1.0# - Gammam * Xt2) Or iter > MAX_ITER) Then
                    iter = 0
                    Pstat = Pm * SONIC_MACH_NUMBER
                    Err0 = 1
                Else
                    Exit Do
                End If
            Loop

            If iter > MAX_ITER AndAlso Not EXE_Mode Then
                Debug.Print("K_FROM_CV_OR_KV: Valve Exit Pressure iteration did not converge.")
            End If
            Pe = Pstat
            DpRatio = (Pm - Pe) / Pm
            If DpRatio > Gammam * Xt2 Then
                Pe = Pm * (1.0# - Gammam * Xt2) 'Limit to choked static pressure at the exit
            End If
            GoTo StoreResults

ZeroCv:
            Pe = Pm * (1.0# - Gammam * Xt2)
            GoTo StoreResults

NonTurbulent:
            ' Here the counter only prints a warning. Unlike UnbalancedCheck, it does not stop the
            ' solve.
            ValveIterate += 1
            If ValveIterate > 100 AndAlso Not EXE_Mode Then
                Debug.Print("K_FROM_CV_OR_KV: Valve Exit Pressure estimation exceeds 100 iterations.")
            End If
            ' Unbalanced ValveType 1 valves go to the Cv search. All others use the fixed Cv2
            ' directly.
            If Not NeedIteration Then GoTo UnbalancedNonTurb

NonTurbPressure:
            'From Appendix-C
            lden = 645
            Ob = 13.7
            A8 = 1.7
            epd = 890
            ' RhoFactor is the fixed constant divided by the exit pipe's gas constant. It divides
            ' Tm in the pressure equation below.
            RhoFactor = 1.9858532979618 / PipeObj(ExitPipe).OutputRg(ip)
            ' The ValveY branch switches at Cv2/ID1² = 0.016·645 = 10.32. For example, Cv2 50 with
            ' ID1 2 gives 12.5 and ValveY = 890/156.25 ≈ 5.70, while Cv2 20 gives 5 and ValveY = 1
            ' + 1.7·5^(2/3) ≈ 5.97.
            If Cv2 / ID1 ^ 2 > 0.016 * lden Then
                'eqn.22 (perry handbook 6th edition)
                ValveY = epd / (Cv2 / ID1 ^ 2) ^ 2
            Else
                'eqn.23 (perry handbook 6th edition)
                ValveY = 1 + A8 * (Cv2 / ID1 ^ 2) ^ (2 / 3)
            End If
            ' The laminar factor is capped at 1. For example, FL 0.9, ValveY 5.70 and ReV 1000
            ' give about 2.18, which becomes 1.
            FrLam = 0.026 / FL * Math.Sqrt(ValveY * ReV)
            If FrLam > 1.0! Then FrLam = 1.0!
            ' Above ReV 10 the smaller of the laminar and turbulent factors is used. For the same
            ' inputs, FrTurb = 1 + 0.33·0.949/1.545·log10(0.1) ≈ 0.80, so Fr is 0.80.
            If ReV > 10.0! Then
                'eqn.28
                FrTurb = CSng(1 + 0.33 * Math.Sqrt(FL) / ValveY ^ 0.25 * CommonNumbers.log10(ReV / 10000))
                Fr = CSng(CommonNumbers.Minimum(FrTurb, FrLam))
            Else
                Fr = FrLam
            End If
            ' A non-positive PeSquared means this flow cannot pass at this Cv. Nofluid is set and
            ' Pe and Pr are zeroed, which later skips the exit-state update and uses Pu alone in
            ' K.
            PeSquared = Pm ^ 2 - Tm / RhoFactor * (mdot * 3600 / (Cv2 * Ob * Fr)) ^ 2
            If PeSquared > 0.0# Then
                Pe = Math.Sqrt(PeSquared)
            Else
                Nofluid = True
                Pe = 0.0#
                Pr = 0.0#
            End If
            If Pe = 0.0# Then
                Nofluid = True
                Pr = 0.0#
            End If
            ' If the pressure found here moves ReV above 10000, control returns to the turbulent
            ' solve. This bounce is what ValveIterate limits.
            ReVCheck = ReynoldsValve(JctIndex, mdot, Cv2)
            If ReVCheck > 10000 Then GoTo UnbalancedCheck
            GoTo StoreResults

UnbalancedNonTurb:
            ' For unbalanced relief valves, this searches downward from MaxCv for the Cv that
            ' agrees with the valve's own curve at the resulting exit pressure. Each step
            ' recomputes Pe with the non-turbulent relation.
            If JctObj(JctIndex).JctType = JunctionTypeEnum.ReliefValve AndAlso Not JctObj(JctIndex).JReliefValve.Balanced Then
                Err0 = 10000000000.0
                ErrPrev = Err0
                Errcrit = 0.00001
                Cv2 = JctObj(JctIndex).JReliefValve.MaxCv
                ' When the mismatch grows, the last step is undone and the step shrinks tenfold.
                ' For example, 0.001 becomes 0.0001. The search ends when the mismatch is below
                ' 1e-5 or the step falls below 1e-7.
                CvStep = 0.001
                lden = 645
                Ob = 13.7
                A8 = 1.7
                epd = 890
                RhoFactor = 1.9858532979618 / PipeObj(ExitPipe).OutputRg(ip)
                Do Until Err0 < Errcrit Or CvStep < Errcrit * 0.01
                    If Cv2 / ID1 ^ 2 > 0.016 * lden Then
                        ValveY = epd / (Cv2 / ID1 ^ 2) ^ 2
                    Else
                        ValveY = 1 + A8 * (Cv2 / ID1 ^ 2) ^ (2 / 3)
                    End If
                    FrLam = 0.026 / FL * Math.Sqrt(ValveY * ReV)
                    If FrLam > 1.0! Then FrLam = 1.0!
                    If ReV > 10.0! Then
                        FrTurb = CSng(1 + 0.33 * Math.Sqrt(FL) / ValveY ^ 0.25 * CommonNumbers.log10(ReV / 10000))
                        Fr = CSng(CommonNumbers.Minimum(FrTurb, FrLam))
                    Else
                        Fr = FrLam
                    End If
                    PeSquared = Pm ^ 2 - Tm / RhoFactor * (mdot * 3600 / (Cv2 * Ob * Fr)) ^ 2
                    If PeSquared > 0.0# Then
                        Pe = Math.Sqrt(PeSquared)
                    Else
                        Nofluid = True
                        Pe = 0.0#
                        Pr = 0.0#
                    End If
                    Call Get_Cv_UnBalancedReliefValve(JctIndex, Pm, Pe, CvCalc, 0, 0, False)
                    CvCalc = CvCalc * JctObj(JctIndex).JReliefValve.LossMultiplierValue
                    Call Get_Xt_From_Cv(JctIndex, CvCalc, XtCalc, 0, 0)
                    Err0 = Math.Abs(CvCalc - Cv2)
                    If Err0 > ErrPrev Then
                        Cv2 = Cv2 + CvStep
                        CvStep = CvStep * 0.1
                        Cv2 = Cv2 - CvStep
                    Else
                        Cv2 = Cv2 - CvStep
                        PExit = Pe
                        ErrPrev = Err0
                    End If
                Loop
                ' A curve Cv above MaxCv is clamped to MaxCv, and the exit pressure is recomputed
                ' with that fixed value.
                If CvCalc > JctObj(JctIndex).JReliefValve.MaxCv Then
                    Cv2 = JctObj(JctIndex).JReliefValve.MaxCv
                    GoTo NonTurbPressure
                End If
                If Pe = 0.0# Then
                    Nofluid = True
                    Pr = 0.0#
                End If
                ReVCheck = ReynoldsValve(JctIndex, mdot, Cv2)
                If ReVCheck > 10000 Then GoTo UnbalancedCheck
            End If
        End If

' All solution paths meet here except the ValveIterate overflow. The exit pipe is chosen again the
' same way as above.
StoreResults:
        'Find P2 static
        If DownPipeInd > 0 Then
            'using downstream pipe
            ExitPipe = DownPipeInd
        Else
            'no downstream pipe use phantom pipe's FR on side of pipe the fluid originates
            ExitPipe = PipeInd
        End If
        ip = FindPipeEndpoint(ExitPipe, JctIndex)

        ' The exit pipe's end state is rebuilt at stagnation pressure Pr and static pressure Pe,
        ' keeping its stagnation enthalpy, Mach number, Z and gamma as starting values.
        If Nofluid = False Then
            'Update Pressure at exit
            With PipeObj(ExitPipe)
                ValveExitMach = .OutputMachNumber(ip)
                ZExit = .OutputZ(ip)
                GammaExit = .OutputGamma(ip)
                HExit = .OutputEnthalpyStag(ip)
                TExitStag = .OutputTemperatureStag(ip)
                TExitStatic = TStatic(ExitPipe, TExitStag, .OutputPressureStag(ip), ValveExitMach, GammaExit, .OutputRg(ip))
            End With
            CalcProp_Known_Ho_P(ExitPipe, mdot, Pr, TExitStag, HExit, Pe, TExitStatic, ValveExitMach, ZExit, GammaExit)
        End If

        'Store FR for Valve
        With JctObj(JctIndex)
            ' FR and ReV are stored for all three valve kinds. Relief valves also store the final
            ' Cv and Xt and refresh their loss factor.
            Select Case JctObj(JctIndex).JctType
                Case JunctionTypeEnum.Valve
                    .JValve.FR = Fr
                    .JValve.ReV = ReV
                Case JunctionTypeEnum.CheckValve
                    .JCheckValve.FR = Fr
                    .JCheckValve.ReV = ReV
                Case JunctionTypeEnum.ReliefValve
                    .JReliefValve.FR = Fr
                    .JReliefValve.ReV = ReV
                    .JReliefValve.VariableCvValue = CSng(Cv2)
                    .JReliefValve.VariableXtValue = CSng(Xt2)
                    .JReliefValve.UpdateLossFactor(GlobalMod.diaChangeEnum.diaInput, True)
            End Select
        End With

        ' Pupstream receives the pipe whose area scales K.
        Call PipeIndexAndEndPointForJctKFactor(ExitPipe, JctIndex, Pupstream, ip)

        'if outlet pressure is very low or zero try to calculate a reasonable K value based on exit velocity
        If Pr <= 0.0# Then
            ' K = 2·rhom·A²·ΔP/mdot² divided by a fixed constant. With no usable outlet pressure,
            ' the whole of Pu is used as ΔP. A reversed pressure difference gives 0.
            Return CSng(2 * rhom * (PipeObj(Pupstream).Area(GlobalMod.diaChangeEnum.diaSolverReduced) ^ 2) * Pu / (mdot ^ 2) / 0.0002158399718807119)
        ElseIf Pr > Pu Then
            'Setting K to 0 if Pr > Pu
            Return 0.0!
        Else
            Return CSng(2 * rhom * (PipeObj(Pupstream).Area(GlobalMod.diaChangeEnum.diaSolverReduced) ^ 2) * (Pu - Pr) / (mdot ^ 2) / 0.0002158399718807119)
        End If

' Reached only after 100 regime switches. The function then returns its default value 0 and
' updates neither the exit state nor the junction.
IVInvalidEndExit:

    End Function

    'UPSTREAM (& DOWNSTREAM)
    '---------------------------------------------------------------------------------
    Friend Function CalcDownStream_Pressure_NonTurb(ByRef Pipe As Integer, ByRef EndPoint As Integer, ByRef P1 As Double, ByRef T1 As Double, ByRef mdot As Double, ByRef Rev As Single, ByRef Cv As Double, ByRef ValveIDInch As Single, ByRef FL As Single, ByRef Fg As Double, ByRef XT As Double) As Double
        'UPSTREAM + DOWNSTREAM CERTIFIED 5/15/2018
        'MODULE NAME:           flow_regime, valve nontur_ub, valve nonturb_ds
        Dim Fr As Single
        ' Despite its name, Fp holds the fixed constant divided by the pipe's gas constant, which
        ' is the same quantity as RhoFactor above.
        Dim Fp As Single
        Dim lden As Double
        Dim Ob As Double
        Dim A8 As Double
        Dim x, y As Single
        Dim epd As Double
        Dim Dden As Double
        Dim lval As Single
        Dim cc4 As Double
        Dim P2 As Double


        'From Appendix-C
        lden = 645
        Ob = 13.7
        A8 = 1.7
        epd = 890

        ' Uses the non-turbulent pressure relation with stagnation P1 and T1 supplied by the
        ' caller, rather than reading them from junction data.
        FP = (1.9858532979618# / PipeObj(Pipe).OutputRg(EndPoint))
        ' Same ValveY switch at Cv/ID² = 10.32 as in K_From_Cv_Or_Kv_Arrow.
        If Cv / (ValveIDInch ^ 2) > 0.016 * lden Then
            'eqn.22 (perry handbook 6th edition)
            y = epd / ((Cv / (ValveIDInch ^ 2)) ^ 2)
        Else
            'eqn.23 (perry handbook 6th edition)
            y = 1 + (A8 * ((Cv / (ValveIDInch ^ 2)) ^ (2 / 3)))
        End If
        ' x is the laminar factor capped at 1. Above Rev 10 it is compared with the turbulent
        ' factor, and the smaller one becomes lval.
        x = 0.026 / FL * Math.Sqrt(y * Rev)
        If x > 1.0! Then x = 1.0!
        If Rev > 10.0! Then

            'eqn.28
            Fr = CSng(1.0 + 0.33 * Math.Sqrt(FL) / y ^ (1.0 / 4.0) * CommonNumbers.log10(Rev / 10000))
            lval = CSng(CommonNumbers.Minimum(Fr, x))
        Else
            lval = x
        End If

        ' The factor below 10000 needs P2, so P2 first takes the value it has at a factor of 1.
        P2 = CommonNumbers.Sqrt(P1 ^ 2 - T1 / FP * ((mdot * 3600 / (Cv * Ob * lval)) ^ 2))
        'for 1000<=RE<10000
        If Rev >= 1000.0! And Rev < 10000.0! Then
            'eqn.20
            cc4 = (Rev - 1000) / 9000 * (1 - (P1 - P2) / P1 / (3 * Fg * XT) - CommonNumbers.Sqrt(1 - (P1 - P2) / 2)) + CommonNumbers.Sqrt(1 - (P1 - P2) / P2)
        ElseIf Rev < 1000.0! Then
            'eqn.20
            cc4 = CommonNumbers.Sqrt(1 - (P1 - P2) / P2)
        Else
            ' Between Rev 1000 and 10000 the correction is a weighted blend. For example, Rev 5500
            ' gives a weight of (5500 − 1000)/9000 = 0.5. At 10000 and above, cc4 is 1, so the
            ' final P2 equals the first estimate.
            cc4 = 1.0!
        End If

        ' The correction multiplies the Cv·Ob·lval product. A non-positive result gives P2 = 0,
        ' which marks that the flow cannot pass.
        Dden = P1 ^ 2 - T1 / FP * ((mdot * 3600 / (Cv * Ob * lval * cc4)) ^ 2)
        If Dden > 0.0! Then
            P2 = Math.Sqrt(Dden)
        Else
            P2 = 0.0!
        End If

        Return P2
    End Function

    ''' <summary>
    ''' Returns the balanced relief valve's Cv at upstream static pressure PStatic_Up, along with
    ''' the line coefficients CvB (slope) and CvA (intercept) used by the caller. Any other junction
    ''' type leaves the outputs unchanged.
    ''' </summary>
    Friend Sub Get_Cv_BalancedReliefValve(ByRef JctIndex As Integer, ByRef PStatic_Up As Double, ByRef Cv As Double, Optional ByRef CvB As Double = 0, Optional ByRef CvA As Double = 0)
        'UPSTREAM CERTIFIED 3/22/2017
        'This function calculates Cv value for balanced relief valve
        'at P1 pressure. Cv is calculated as a function of P1 from
        'user-defined data points.
        'P1 is in PSIA

        'This method is only for balanced relief valve
        'The unbalanced relief valve calcuations are different and require an iterative process
        If JctObj(JctIndex).JctType = JunctionTypeEnum.ReliefValve Then
            With JctObj(JctIndex).JReliefValve
                Dim PipeInd As Integer
                With JctObj(JctIndex)
                    ' The pipe with a positive signed index is taken as the inlet side. Otherwise
                    ' the second pipe is used.
                    If .PipeIndexSigned(1) > 0 Then
                        PipeInd = .PipeIndex(1)
                    Else
                        PipeInd = .PipeIndex(2)
                    End If
                End With

                Dim ip As Integer

                ip = FindPipeEndpoint(PipeInd, JctIndex)

                ' Above the overpressure setting the valve is fully open, with MaxCv reduced by
                ' √DesignFactor. For example, MaxCv 20 with DesignFactor 4 gives 10.
                If PStatic_Up > .PrOverpressure Then
                    Cv = .MaxCv / JctObj(JctIndex).DesignFactor ^ 0.5
                ElseIf PStatic_Up < .PrBlowdown Then
                    ' Below blowdown the valve is closed, and CvA and CvB are left as they were
                    ' passed in.
                    Cv = 0.0
                ' Straight line from (PrBlowdown, 0) to (PrOverpressure, MaxCv). For example, 100
                ' and 110 psia with MaxCv 20 give CvB 2 and CvA −200, so 105 psia gives Cv 10
                ' before dividing by √DesignFactor.
                ElseIf .VariableDataType = 0 Then
                    'Cv StraightLine Logic.
                    GetStraightLineEqn(CSng(.PrBlowdown), CSng(0.0), CSng(.PrOverpressure), CSng(.MaxCv), CvB, CvA) 'Finds A and B values that would describe a Cv Straight Line Equation in the form of Cv=BP+A

                    Cv = (PStatic_Up * CvB + CvA) / JctObj(JctIndex).DesignFactor ^ 0.5
                Else
                    'Get data points from which to interpolate
                    If .RawDataSetCv.NumDataPoints Then
                        ' A data set with no points leaves Cv, CvA and CvB untouched.
                        Dim pt1, pt2 As Integer
                        With JctObj(JctIndex).JReliefValve.RawDataSetCv
                            .GetDataPointsForInterpolation(CSng(PStatic_Up), pt1, pt2)
                        End With

                        'If we get this far then we have 2 points from which to interpolate
                        Dim x1 As Single = .RawDataSetCv.XValue(pt1)


                        Dim y1 As Single =
                            .RawDataSetCv.Yvalue(
                                pt1)


                        Dim x2 As Single = .RawDataSetCv.XValue(pt2)
                        Dim y2 As Single =
                            .RawDataSetCv.Yvalue(pt2)

                        ' The slope and intercept come from the two bracketing points, so the
                        ' caller's derivative uses the local segment of the curve.
                        GetStraightLineEqn(x1, y1, x2, y2, CvB, CvA)

                        Cv = (CvB * PStatic_Up + CvA) / JctObj(JctIndex).DesignFactor ^ 0.5
                    End If
                End If
            End With
        End If 'JctObj indexed type = 21
    End Sub

End Module
