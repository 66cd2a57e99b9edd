' Computes two things for the pipe-network solver: a fluid's thermal conductivity from whichever
' property source the project uses, and the flow through a leg whose end-to-end pressure drop is
' known. LegCalcKnownDP picks the upstream and downstream junctions, then either hands single-pipe
' adiabatic or isothermal legs to LegCalcKnownDPSimplified or runs its own search around
' LegCalcKnownMdot until the computed drop matches the target. Both solvers read junction and pipe
' state from the shared JctObj, PipeObj and SolverLegObj arrays and write choke status,
' end-of-pipe results and SolverError back to them. The caller reads SolverError after each solve.
Imports EGIS.ShapeFileLib
Imports C1.Win.FlexGrid
Imports C1.Win.FlexGrid.Util.SubtotalCalculator
Imports System.Reflection
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraCharts
Imports DevExpress.XtraEditors
Imports DevExpress.Utils
Imports GlobalMod.ArrowFileIO_Mod
Imports TYPE_Mod
Imports TableOperations_Mod.TableOperations
Imports DevExpress.Utils.Menu
Partial Module SOLVMOD2
    ' can also use COMPDATA.SystemData.ProjectFluid(X).SimpleCoeff(),
    ' ThermalConductivityFitConstant, and .ThermalConductivityFitExponent()

#Region "Physical Property Calculations"
    '***********************************************************
    '
    '   This function calculates the thermal conductivity of the
    '   fluid at the given Pressure and Temperature conditions.
    '
    '***********************************************************
    Friend Function kt(ByVal Pipe As Integer, ByVal T As Double, ByVal p As Double) As Single
        Dim dum As Double

        ' A zero pressure is replaced with 15 so that the pressure-based property sources below
        ' get a nonzero input.
        If p = 0.0# Then p = 15.0#

        Dim error_Renamed As Integer
        Dim ChempakError As Integer
        Dim Ktemp As Single, i As Integer
        Dim L As Integer, TF As Single
        Dim y As Single

        error_Renamed = 0

        ' Temperature is clamped to the allowed range before any source is queried; pressure is
        ' clamped only in the branches that use it.
        T = TemperatureLimit(T)

        ' A property source other than 1, 2, 4 or 6 matches no case, so Ktemp keeps its default of
        ' 0 and the function returns 0.
        Select Case COMPDATA.SystemData.DatabaseSource
            Case 1 ' fluid library
                L = 1
                T = TemperatureLimit(T)
                ' TF is the temperature converted to the scale the fluid-library fits expect; both
                ' fit types below use TF, not T.
                TF = GetTemperatureForProperty(T, Temp_Prop(L))

                Select Case COMPDATA.SystemData.ProjectFluid(1).ThermalConductivityCurveFitType
                    Case FluidThermalCondType.BtuPerHrFtDegF_SimpleQuartic
                        y = 0.0#
                        ' Evaluates the polynomial sum of con(i)·TF^i for i = 0..Number; for
                        ' example, Number = 2 and TF = 100 gives con(0) + 100·con(1) +
                        ' 10000·con(2).
                        For i = 0 To kt_Prop(L).Number
                            y = y + kt_Prop(L).con(i) * (TF ^ i)
                        Next i

                    Case FluidThermalCondType.Custom_Table

                        With COMPDATA.SystemData.ProjectFluid(1)
                            ' Interpolates the user-entered conductivity table at TF; the next
                            ' line scales the result from the table's own units to Btu/hr-ft-R.
                            y = .RawDataSet.GetInterpolatedValue(TF, FluidDataSetType.ThermalConductivity, True, False, 0)
                            y = y * UNITS.Convert_To_Btu_p_hr_ft_R(.ThermalConductivityUnits)
                        End With


                End Select     'ThermalConductivityFitType


                ' A curve-fit type that is neither handled case leaves y at 0, so the result is 0.
                Ktemp = y

            Case 2 ' Chempak
                p = PressureLimit(p)
                ' Concentrations for this pipe must be loaded before the property call, because
                ' that call reads the current mixture.
                Chempak.AFTSetConcentrations(NumberOfPureFluids, Pipe, COMPDATA.objtypesEnum.objtypePipe, COMPDATA.SolutionData.ConcentrationBalance)
                dum = Chempak.RENVEVIAGetChempakPropertyPT(7, p, T, 0, ChempakError, 0, True, 1)

                Ktemp = dum
            Case 4 ' steam
                p = PressureLimit(p)

                ' The steam routine is given pressure and temperature as the known pair and
                ' returns conductivity, narrowed from Double to Single.
                Ktemp = CSng(SteamCalcProp(FLUID.stmcalcPropEnum.stmcalcPressure,
                                           FLUID.stmcalcPropEnum.stmcalcTemperature,
                                           FLUID.stmcalcPropEnum.stmcalcThermalConductivity,
                                           p, T))

            Case 6 ' REFPROP
                p = PressureLimit(p)
                'Only do a pT call since just concerned about the phase
                'not which phase
                Ktemp = CSng(RefProp.GetProperty_FromPT(RefProp.DynamicPropertyEnum.ThermalConductivity,
                                                        p, T, PipeObj(Pipe).FluidComposition, 1))

        End Select

        ' The result is Single, so Double values from Chempak, steam or REFPROP lose precision
        ' here.
        Return Ktemp

    End Function


#End Region


#Region "Misc Leg Solvers"

    '******************************************************************
    '
    '   This function uses the pressure differential
    '   (DP) through the specified leg, assumed to be known
    '   (reverse solves).  It solves for the unknown flow rate through
    '   the leg using a false position method.  Note the junction
    '   pressures are used to determine the upstream, downstream
    '   junction of the leg, since the selected
    '   junctions are arbitrary.
    '   And add leg is added to this DP
    '
    '******************************************************************
    Private Function LegCalcKnownDP(ByVal Leg As Integer) As Double
        Dim N As Integer, DP1 As Double, DP2 As Double, Qtemp As Double
        Dim MdotOld As Double, MdotHi As Double, MdotLow As Double
        Dim DPlow As Double, DPHi As Double, Som As Double, DPSom As Double
        Dim JctDown As Integer, JctUp As Integer
        Dim d As Integer
        Dim Iters As Long
        Dim tol As Double
        Dim DetectIterationOld As Integer, DetectErr As Double
        Dim DP As Double, DP_Temp As Double
        Dim PDownCalc As Double
        Dim LocalIterCount As Integer
        Dim IsChoked As Boolean
        Dim MdotArchive As Double
        Dim Pipe As Integer

        '*************** Initialize data *************************
        DP = 0.0
        MdotOld = 0.0#

        ' Picks the flow direction. Because And binds tighter than Or, the first junction is
        ' upstream when its pressure plus the added leg DP is at least the last junction's
        ' pressure, or when a flow regulator or later leg type already carries positive flow; d
        ' holds the resulting sign.
        With SolverLegObj(Leg)
            If JctObj(.FirstJctIndex).OutputPressureStag + .dPAddLeg >= JctObj(.LastJctIndex).OutputPressureStag Or .LegType >= MiscLeg.FLOW_REGULATOR And .FlowLeg > 0.0 Then
                JctUp = .FirstJctIndex
                JctDown = .LastJctIndex
                d = 1
            Else
                JctUp = .LastJctIndex
                JctDown = .FirstJctIndex
                d = -1
            End If
        End With

        Iters = 0
        ' tol is a relative tolerance on the change in flow between iterations, not a pressure
        ' tolerance.
        tol = 1.0E-06
        DetectIterationOld = -1

        ' DP1 is the stagnation-pressure drop from the chosen upstream junction to the downstream
        ' one and is never negative here unless the regulator clause set the direction.
        DP1 = JctObj(JctUp).OutputPressureStag - JctObj(JctDown).OutputPressureStag
        DP_Temp = DP1 + SolverLegObj(Leg).dPAddLeg


        ' An exactly zero driving drop means zero flow, and no solve is attempted.
        If DP_Temp = 0.0 Then
            Qtemp = 0.0
        Else
            DP = DP_Temp

            ' The search starts from the magnitude of the leg's previous flow; the sign is applied
            ' through d on each trial.
            MdotHi = Math.Abs(SolverLegObj(Leg).FlowLeg)

            'if the fast single pipe solver can be used then use it
            If (COMPDATA.SolutionData.SolutionMethod = SolutionMethodEnum.Adiabatic Or
                COMPDATA.SolutionData.SolutionMethod = SolutionMethodEnum.Isothermal) _
            And SolverLegObj(Leg).NumPipes = 1 _
            And JctObj(JctDown).CdASolverExists = False Then

                ' The single-pipe compressible solution needs no outer iteration, which is why it
                ' is used only for adiabatic or isothermal runs on one-pipe legs with no CdA
                ' solver at the downstream junction.
                Qtemp = LegCalcKnownDPSimplified(Leg, JctUp, JctDown, IsChoked)

                If IsChoked Then ' if it is choked
                    SolverLegObj(Leg).ChokeStatus = ChokeParams.CHOKED_REGULAR
                    SetPipesChokeStatus(Leg, SolverLegObj(Leg).PipeIndex(1), 0)
                Else
                    SolverLegObj(Leg).ChokeStatus = ChokeParams.UNCHOKED
                    SetPipesChokeStatus(Leg, 0, 0)
                End If

            Else

                N = 0
                ' Each pass runs the leg forward at a trial flow and compares the resulting drop
                ' with the target. The loop stops on convergence (N = -1) or after
                ' Max_Local_Iterations passes.
                Do Until N = -1 Or Iters > COMPDATA.SolutionData.Max_Local_Iterations
                    Iters = Iters + 1

                    LocalIterCount = 0
                    ' Runs the leg forward at the trial flow. It returns the downstream pressure
                    ' in PDownCalc, whether the leg choked, and in LocalIterCount a nonzero value
                    ' that is kept as the choked pipe's index.
                    LegCalcKnownMdot(Leg, d * Math.Abs(MdotHi), PDownCalc, IsChoked, LocalIterCount, 0.99F, True)

                    ' A NaN downstream pressure is treated as 0, which makes the computed drop
                    ' large and pushes the next trial flow down.
                    If Double.IsNaN(PDownCalc) Then PDownCalc = 0.0

                    ' The target is recomputed every pass because the hydrostatic term, added TY
                    ' pressure and any compressor DP depend on the current trial flow.
                    DP_Temp = DP1 + SolverLegObj(Leg).LegDP_Hydro + SolverLegObj(Leg).AddedTYPressureInLeg
                    If SolverLegObj(Leg).IsAPumpInLeg Then
                        DP_Temp = DP_Temp + CalcCompressorDPInLeg(Leg, MdotHi)
                    End If

                    If SolveMod.SolverError <> SolveMod.SolverErrorEnum.NO_ERRORS Then GoTo Finish

                    If LocalIterCount <> 0 Then
                        Pipe = LocalIterCount
                        LocalIterCount = 0
                    End If

                    'Need to know if it is choked to place the limit on the min Mdot
                    If IsChoked Then
                        ' MdotArchive keeps the smallest trial flow seen to choke; later unchoked
                        ' steps use it as a ceiling.
                        If MdotArchive = 0.0 Then
                            MdotArchive = MdotHi
                        ElseIf MdotHi < MdotArchive Then
                            MdotArchive = MdotHi
                        End If

                        'Choked, so increase Mdot
                        MdotHi = 0.5 * (MdotHi + MdotOld)
                        ' DP2 is the relative change in flow, |MdotOld − MdotHi| / MdotHi; for
                        ' example, 10 then 10.00001 gives 1e-6, which is not below tol.
                        DP2 = Math.Abs((MdotOld - MdotHi) / MdotHi)

                        ' Once the change is within 100×tol, auto-detection may report slow
                        ' convergence or ask to stop the whole solver, which ends this loop.
                        If DP2 < tol * 100.0 And SolveMod.AutoDetectLocal = TriState.True Then
                            DetectLocalIteration(JctUp, "Flow Rate", 308, DP2, tol, DetectIterationOld, DetectErr)
                            If SolverError <= -5 Then GoTo Finish
                            If DetectIterationOld = CodeBase.SolveMod.AutoDetectLoopObjectsEnum.TerminateEntireSolver Then Exit Do
                        End If

                        If DP2 < tol Then N = -1

                    Else

                        ' DPlow is the drop actually produced at this trial flow: upstream
                        ' stagnation pressure minus the computed downstream pressure, plus the
                        ' added leg DP.
                        DPlow = JctObj(JctUp).OutputPressureStag - PDownCalc + SolverLegObj(Leg).dPAddLeg()

                        DP2 = Math.Abs((MdotOld - MdotHi) / MdotHi)

                        If DP2 < tol * 100.0 And SolveMod.AutoDetectLocal = TriState.True Then
                            DetectLocalIteration(JctUp, "Flow Rate", 308, DP2, tol, DetectIterationOld, DetectErr)
                            If SolverError <= -5 Then GoTo Finish
                            If DetectIterationOld = CodeBase.SolveMod.AutoDetectLoopObjectsEnum.TerminateEntireSolver Then Exit Do
                        End If

                        If DP2 < tol Then
                            N = -1
                            ' On convergence, the bracketing update below is skipped and MdotHi is
                            ' kept as the answer.
                            GoTo Skip
                        End If

                        DP = DPlow
                        MdotOld = MdotHi
                        ' Brackets the root. A drop below target records the flow as the low side
                        ' (Som, DPSom); otherwise it becomes the high side (MdotLow, DPHi). Both
                        ' start at 0, so interpolation waits until each side has been found.
                        If DPlow < DP_Temp Then
                            Som = MdotHi
                            DPSom = DPlow
                        Else
                            MdotLow = MdotHi
                            DPHi = DPlow
                        End If
                        If (Som > 0.0# And MdotLow > 0.0#) Then
                            ' False position. With Som = 10 and DPSom = 4, MdotLow = 20 and DPHi =
                            ' 16, and a target of 10, the next flow is 10 + 10·(6/12) = 15.
                            MdotHi = Som + (MdotLow - Som) * (DP_Temp - DPSom) / (DPHi - DPSom)
                        ElseIf DP_Temp = 0.0# Then
                            If DPlow < 0.0# Then
                                MdotHi = 1.3 * MdotHi
                            Else
                                MdotHi = 0.5 * MdotHi
                            End If
                        ElseIf MdotArchive < Math.Sign(DPlow / DP_Temp) * MdotHi / Math.Sqrt(Math.Abs(DPlow / DP_Temp)) And MdotArchive > 0.0 Then
                            MdotHi = 0.5 * (MdotHi + MdotArchive)
                        ElseIf DPlow < DP_Temp Then
                            ' The 30% growth applies only while it stays below MdotArchive; with
                            ' no choke seen, MdotArchive is 0, so the square-law step is always
                            ' used.
                            If 1.3 * MdotHi < MdotArchive Then
                                MdotHi = 1.3 * MdotHi
                            Else
                                ' Assumes drop varies with flow squared. At flow 10 with DPlow = 4
                                ' and a target of 16, the flow becomes 10/√(4/16) = 20;
                                ' opposite-sign drops make the result negative.
                                MdotHi = Math.Sign(DPlow / DP_Temp) * MdotHi / Math.Sqrt(Math.Abs(DPlow / DP_Temp))
                            End If
                        Else
                            ' The drop is already at or above target and no bracket exists yet, so
                            ' the flow is halved.
                            MdotHi = 0.5 * MdotHi
                        End If

Skip:
                        ' Also reached on convergence. The floor keeps the flow nonzero; d is
                        ' applied later.
                        If Math.Abs(MdotHi) < SolveMod.FlowRateMinAllowed Then MdotHi = SolveMod.FlowRateMinAllowed
                    End If

                    ' User cancellation exits through Finish, so Qtemp is still 0 when returned.
                    If CancelSolver() = -1 Then GoTo Finish
                Loop
                ' Running out of iterations is recorded as a local-iteration message against the
                ' upstream junction, and the last trial flow is still used.
                If Iters > COMPDATA.SolutionData.Max_Local_Iterations Then
                    SetLocalIterationStrings(JctUp, "Flow Rate", 208, DP2, tol)
                End If

                With SolverLegObj(Leg)
                    ' The sign here follows the same pressure and regulator condition used
                    ' above.
                    If JctObj(.FirstJctIndex).OutputPressureStag + .dPAddLeg >= JctObj(.LastJctIndex).OutputPressureStag Or .LegType >= MiscLeg.FLOW_REGULATOR And .FlowLeg > 0.0 Then
                        Qtemp = MdotHi
                    Else
                        Qtemp = -MdotHi
                    End If

                    MdotArchive = Math.Abs(MdotArchive)
                    'Determine if choked
                    If MdotArchive = 0.0 Then
                        .ChokeStatus = ChokeParams.UNCHOKED
                    ElseIf IsChoked Then
                        .ChokeStatus = ChokeParams.CHOKED_REGULAR
                    ElseIf MdotLow > 0.0 Then
                        .ChokeStatus = ChokeParams.UNCHOKED
                    Else
                        .ChokeStatus = ChokeParams.CHOKED_REGULAR
                    End If

                    ' Choke data is applied only when a choked pipe index came back from
                    ' LegCalcKnownMdot.
                    If Pipe > 0 And .ChokeStatus >= ChokeParams.CHOKED_REGULAR Then
                        SetPipesChokeStatus(Leg, Pipe, 0)

                        ' When the choke is inside the leg rather than at its last pipe, the
                        ' junction just past the choked pipe, chosen by flow direction, takes that
                        ' pipe's end stagnation pressure.
                        If Pipe <> .LastPipeIndex(False) Then
                            If PipeObj(Pipe).OutputFlowPipe > 0.0 Then
                                JctObj(PipeObj(Pipe).DownstreamJctIndex).OutputPressureStag = PipeObj(Pipe).OutputPressureStag(DirectionEnum.OutLetEnd)
                            Else
                                JctObj(PipeObj(Pipe).UpstreamJctIndex).OutputPressureStag = PipeObj(Pipe).OutputPressureStag(DirectionEnum.InletEnd)
                            End If
                        End If
                    Else
                        SetPipesChokeStatus(Leg, 0, 0)
                        .ChokeStatus = ChokeParams.UNCHOKED
                    End If

                End With

            End If

            ' Errors at or below -5, including any set by the simplified solver, stop the method,
            ' and the flow found so far is returned.
            If SolverError <= -5 Then GoTo Finish

        End If
        '******************************************************************
Finish:

        Return Qtemp

    End Function

    '******************************************************************
    '
    '   Calculates the unknown flow though a leg whose DP is
    '   known by treating the leg as a single pipe.  This method follows
    '   the form of Whites Fluid Mechanics
    '
    '******************************************************************
    Friend Function LegCalcKnownDPSimplified(ByRef Leg As Integer, ByRef JctUp As Integer, ByRef JctDown As Integer, ByRef IsChoked As Boolean) As Double
        Dim fup As Single, fdown As Single
        Dim f As Single, fRatio As Single
        Dim fTolerance As Single
        Dim FrictionLim As Double
        Dim Temp As Double
        Dim MdotKnown As Double
        Dim f_LastGuess As Single
        Dim FLimLast As Double
        Dim Md_LastGuess As Double
        Dim IterLastGuess As Long
        Dim IterFLimit As Long
        Dim Pipe As Integer
        Dim UpDir As Integer
        Dim DownDir As Integer
        Dim PUpOrginal As Double
        Dim PDownOrginal As Double
        Dim TstagUp As Double
        Dim TstagDown As Double
        Dim GammaUp As Double
        Dim ZUp As Double
        Dim RgUp As Double
        Dim PUpCal As Double
        Dim PUpCalOld As Double
        Dim MdCal As Double
        Dim PStaticUp As Double, TStaticUp As Double
        Dim PStaticDown As Double, TStaticDown As Double

        ' The leg is treated as its first pipe alone, which the caller guarantees by requiring
        ' NumPipes = 1.
        Pipe = SolverLegObj(Leg).PipeIndex(1)

        With SolverLegObj(Leg)
            ' Maps junctions to pipe ends so that UpDir and DownDir index the pipe's end arrays
            ' correctly whichever way the pipe was drawn.
            If JctUp = PipeObj(Pipe).JctIndexAtPipeEnd(PipeEndEnum.InletEnd) Then
                UpDir = DirectionEnum.InletEnd
                DownDir = DirectionEnum.OutLetEnd
            Else
                UpDir = DirectionEnum.OutLetEnd
                DownDir = DirectionEnum.InletEnd
            End If
        End With

        PUpOrginal = JctObj(JctUp).OutputPressureStag
        PDownOrginal = JctObj(JctDown).OutputPressureStag
        TstagUp = JctObj(JctUp).OutputTemperatureStag
        ' Downstream stagnation temperature is set equal to upstream for both the adiabatic and
        ' the isothermal method.
        TstagDown = TstagUp

        'Initial Calculations
        With PipeObj(Pipe)

            ' Gas properties are taken from the upstream end only and reused for the whole pipe.
            GammaUp = .OutputGamma(UpDir)
            ZUp = .OutputZ(UpDir)
            RgUp = .OutputRg(UpDir)

            ' MdotKnown is the flow that would choke (Mach 1) at the downstream stagnation
            ' pressure, using the flow form A·P·MachFunction/√T that PUpCal also uses below.
            MdotKnown = .Area(diaChangeEnum.diaSolverReduced) * PDownOrginal * _
                        MachFunction(1.0#, GammaUp, ZUp, RgUp) / _
                        Math.Sqrt(Math.Abs(TstagDown))
            ' FrictionLim is the upstream Mach number that carries MdotKnown at the upstream
            ' pressure; FLimLast is the fL/D needed to go from that Mach number to choking.
            FrictionLim = M_Trans(F_Trans(PUpOrginal, TstagUp, MdotKnown, .Area(diaChangeEnum.diaSolverReduced)), ZUp, GammaUp, RgUp)

            Select Case COMPDATA.SolutionData.SolutionMethod
                Case SolutionMethodEnum.Adiabatic
                    FLimLast = fL_D_Adiabatic(FrictionLim, GammaUp)
                Case SolutionMethodEnum.Isothermal
                    FLimLast = fL_D_Isothermal(FrictionLim, GammaUp)
            End Select

            'next 2 lines used to get the static pressure at the point of choking
            Dim AreaK As Double = MdotKnown

            ' Gives the downstream static pressure and temperature at Mach 1; these feed the
            ' Reynolds number for the first friction estimate.
            GetPandTStatic(Pipe, PDownOrginal, TstagDown, 1.0#, GammaUp, RgUp, _
                           PStaticDown, TStaticDown, -1.0#)

            Dim VAreaK As Double = AreaK


            ' Friction factor plus the pipe's K factor converted to an equivalent friction term
            ' (K·D/L); multiplied by L/D on the next line, this gives the pipe's total resistance
            ' fup = fL/D + K.
            f = CSng(SolveMod.f_factor(Pipe,
                                       AreaK,
                                       Re_Arrow(Pipe, _
                                                VAreaK,
                                                TStaticDown, PStaticDown, False, False, 0.0, 0.0, 0.0, 0.0),
                                       False, -1.0F, True, -1.0F) + SolveMod.GetPipeKFactor(Pipe, -1.2201901E+20F) * _
                                  .IDFeet(diaChangeEnum.diaSolverReduced) / _
                                  .LengthTotalFeet)
            fup = CSng(f * .LengthTotalFeet / .IDFeet(diaChangeEnum.diaSolverReduced))

        End With


        'Calculations
        If PipeObj(Pipe).OutputMachNumber(UpDir) <= FrictionLim Then 'Estimate the upstream Mach Number
            Md_LastGuess = PipeObj(Pipe).OutputMachNumber(UpDir)
        Else
            Md_LastGuess = FrictionLim / 2.0#
        End If
        If Md_LastGuess = 0.0# Then Md_LastGuess = 0.1
        fTolerance = 0.00001
        f_LastGuess = 1.0
        IterFLimit = 500
        IterLastGuess = 0

        ' A pipe whose resistance is below the fL/D needed to choke at the downstream-limited
        ' flow, or a zero downstream pressure, is solved as choked at the exit.
        If fup < FLimLast Or PDownOrginal = 0.0# Then
            With PipeObj(Pipe)
                Do Until f_LastGuess < fTolerance Or IterLastGuess > IterFLimit

                    IterLastGuess = IterLastGuess + 1
                    Temp = Md_LastGuess
                    ' PUpCal is the flow implied by the current upstream Mach guess and upstream
                    ' stagnation conditions; friction is re-evaluated at that flow on every pass.
                    PUpCal = .Area(diaChangeEnum.diaSolverReduced) * PUpOrginal * MachFunction(Md_LastGuess, GammaUp, ZUp, RgUp) / _
                                Math.Sqrt(Math.Abs(TstagUp))
                    GetPandTStatic(Pipe, PUpOrginal, TstagUp, Md_LastGuess, GammaUp, RgUp,
                                   PStaticUp, TStaticUp, -1.0#)
                    Dim Area As Double = PUpCal

                    f = CSng(SolveMod.f_factor(Pipe,
                                               Area,
                                               Re_Arrow(Pipe, _
                                                        Area,
                                                        TStaticUp, PStaticUp, False, False, 0.0, 0.0, 0.0, 0.0),
                                               False, -1.0F, True, -1.0F) + SolveMod.GetPipeKFactor(Pipe, -1.2201901E+20F) * _
                                             .IDFeet(diaChangeEnum.diaSolverReduced) / _
                                             .LengthTotalFeet)
                    fup = CSng(f * .LengthTotalFeet / .IDFeet(diaChangeEnum.diaSolverReduced))
                    Select Case COMPDATA.SolutionData.SolutionMethod
                        Case SolutionMethodEnum.Adiabatic
                            ' The exit is held at the choking Mach number: 1 for the adiabatic
                            ' method and 1/√γ for the isothermal one. The upstream Mach number is
                            ' then solved from fup.
                            MdCal = 1.0
                            Md_LastGuess = MachAdiabaticFromfL_D(MdCal, 1, GammaUp, fup, IsChoked, Md_LastGuess)
                        Case SolutionMethodEnum.Isothermal
                            MdCal = 1.0# / GammaUp ^ 0.5
                            Md_LastGuess = MachIsothermalFromfL_D(MdCal, 1, GammaUp, fup, IsChoked, Md_LastGuess, 1.0)
                    End Select

                    f_LastGuess = Math.Abs(Temp - Md_LastGuess)
                Loop
                ' IsChoked is forced True here whatever the Mach routines set it to during the
                ' loop.
                IsChoked = True
                ' The downstream stagnation pressure is back-calculated as the pressure that
                ' passes PUpCal at the exit Mach number, replacing the junction value.
                PDownOrginal = PUpCal * Math.Sqrt(Math.Abs(TstagDown)) / (.Area(diaChangeEnum.diaSolverReduced) * MachFunction(MdCal, GammaUp, ZUp, RgUp))

                GetPandTStatic(Pipe, PDownOrginal, TstagDown, MdCal, GammaUp, RgUp,
                               PStaticDown, TStaticDown, -1.0#)
            End With
        Else
            IsChoked = False
            With PipeObj(Pipe)

                ' In the unchoked case both end pressures are fixed; the upstream Mach guess gives
                ' a flow, and that flow gives the downstream Mach number.
                PUpCal = .Area(diaChangeEnum.diaSolverReduced) * PUpOrginal * MachFunction(Md_LastGuess, GammaUp, ZUp, RgUp) / _
                            Math.Sqrt(Math.Abs(TstagUp))
                MdCal = M_Trans(F_Trans(PDownOrginal, TstagDown, PUpCal, .Area(diaChangeEnum.diaSolverReduced)), ZUp, GammaUp, RgUp)

                Do Until f_LastGuess < fTolerance Or IterLastGuess > IterFLimit

                    IterLastGuess = IterLastGuess + 1
                    Temp = Md_LastGuess
                    GetPandTStatic(Pipe, PUpOrginal, TstagUp, Md_LastGuess, GammaUp, RgUp,
                                   PStaticUp, TStaticUp, -1.0#)
                    Dim Area As Double = PUpCal
                    f = CSng(SolveMod.f_factor(Pipe,
                                               Area,
                                               Re_Arrow(Pipe, _
                                                        Area,
                                                        TStaticUp, PStaticUp, False, False, 0.0, 0.0, 0.0, 0.0),
                                               False, -1.0F, True, -1.0F) + SolveMod.GetPipeKFactor(Pipe, -1.2201901E+20F) * _
                                            .IDFeet(diaChangeEnum.diaSolverReduced) / _
                                            .LengthTotalFeet)
                    fup = CSng(f * .LengthTotalFeet / .IDFeet(diaChangeEnum.diaSolverReduced))

                    Select Case COMPDATA.SolutionData.SolutionMethod
                        Case SolutionMethodEnum.Adiabatic
                            ' fdown − fRatio is the fL/D between the current upstream and
                            ' downstream Mach numbers, each measured to choking.
                            fdown = fL_D_Adiabatic(Md_LastGuess, GammaUp)
                            fRatio = fL_D_Adiabatic(MdCal, GammaUp)
                        Case SolutionMethodEnum.Isothermal
                            fdown = fL_D_Isothermal(Md_LastGuess, GammaUp)
                            fRatio = fL_D_Isothermal(MdCal, GammaUp)
                    End Select

                    'Adjust the flow so that the fL/D between the ends matches
                    PUpCalOld = PUpCal
                    ' Scales the flow by √((fdown − fRatio)/fup), and the next line takes only
                    ' half the step. For example, flow 10 with a difference of 4 and fup of 1
                    ' gives 20, which relaxes to 15.
                    PUpCal = PUpCal * ((fdown - fRatio) / fup) ^ 0.5
                    PUpCal = PUpCalOld + 0.5 * (PUpCal - PUpCalOld)
                    Md_LastGuess = M_Trans(F_Trans(PUpOrginal, TstagUp, PUpCal, .Area(diaChangeEnum.diaSolverReduced)), ZUp, GammaUp, RgUp)
                    MdCal = M_Trans(F_Trans(PDownOrginal, TstagDown, PUpCal, .Area(diaChangeEnum.diaSolverReduced)), ZUp, GammaUp, RgUp)

                    ' Convergence is judged on the change in upstream Mach number (below 1e-5) or
                    ' after 500 passes, in either branch.
                    f_LastGuess = Math.Abs(Temp - Md_LastGuess)

                Loop
            End With
        End If
        ' The flow, not a pressure, is what the function returns.
        Temp = PUpCal

        ' Non-convergence is accepted when the last change is within 10× tolerance. Otherwise a
        ' method error is set, the pipe outputs are left unwritten and the flow is still returned.
        If IterLastGuess > IterFLimit And f_LastGuess > fTolerance * 10.0F Then
            If COMPDATA.SolutionData.SolutionMethod = SolutionMethodEnum.Adiabatic Then
                SolverError = SolverErrorEnum.ADIABATIC_METHOD_ERROR

            ElseIf COMPDATA.SolutionData.SolutionMethod = SolutionMethodEnum.Isothermal Then
                SolverError = SolverErrorEnum.ISOTHERMAL_METHOD_ERROR

            End If
        Else

            With PipeObj(Pipe)
                .OutputMachNumber(UpDir) = Md_LastGuess
                .OutputMachNumber(DownDir) = MdCal
                .OutputTemperatureStag(DownDir) = TstagDown
                ' Stagnation enthalpy, Z and γ are copied from the upstream end, consistent with
                ' the downstream stagnation temperature being set equal to upstream.
                .OutputEnthalpyStag(DownDir) = .OutputEnthalpyStag(UpDir)

                .OutputPressureStag(DownDir) = PDownOrginal
                .OutputZ(DownDir) = .OutputZ(UpDir)
                .OutputGamma(DownDir) = .OutputGamma(UpDir)
                ' Sonic speed and density at the downstream end use the static conditions from the
                ' last GetPandTStatic call for the downstream end.
                .OutputASonic(DownDir) = a_sonic(Pipe, _
                                                 TStaticDown, _
                                                 PStaticDown, _
                                                 .OutputZ(DownDir), _
                                                 .OutputGamma(DownDir), _
                                                 .OutputRg(DownDir))
                .OutputRhoStatic(DownDir) = rho(Pipe, _
                                                PStaticDown, _
                                                TStaticDown, _
                                                .OutputRg(DownDir), _
                                                .OutputZ(DownDir))
                ' A steam-property error from the density call skips storing the downstream static
                ' temperature and pressure.
                If SolverError = SolverErrorEnum.STMCALC_ERROR Then GoTo Finish
                .OutputTemperatureStatic(DownDir) = TStaticDown
                .OutputPressureStatic(DownDir) = PStaticDown

            End With
        End If
Finish:
        Return Temp
        '******************************************************************

    End Function

#End Region


End Module
