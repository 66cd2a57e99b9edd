Option Explicit On

Imports System.Math

Partial Module SOLVMOD2

    Private cp_Prop As FluidData()
    Private mu_Prop As FluidData()
    Private kt_Prop As FluidData()

    Private h_Prop As TabularData()
    Private rho_Prop As TabularData()

    'Temporary limit that keeps velocity just below sonic, since supersonic flow is not handled
    Private Const SONIC_MACH_NUMBER As Double = 0.99


    ''' <summary>
    ''' Returns a Reynolds number as Single. Optional ByRef arguments carry property values in or
    ''' out, depending on PropsAvailable.
    ''' </summary>
    Function Re_Arrow(ByRef Pipe As Integer, ByVal FlowInput As Double, ByRef T1 As Double, ByRef P1 As Double, Optional ByRef TMeanSupplied As Boolean = False, Optional ByRef PropsAvailable As Boolean = False, Optional ByRef rho_local As Double = 0, Optional ByRef gamma_Local As Double = 0, Optional ByRef a_Local As Double = 0, Optional ByRef Mu1 As Double = 0) As Single
        'This routine returns the Reynolds number.  FlowInput is in solver units.
        '    It must be MASS FLOW (not mass flux) when used for mixing junctions for
        '    momentum calcs (since velocities must be calculated by dividing by
        '    density).  Otherwise FlowInput should be SIGNED VOLUME FLOW (FlowLeg).
        '    The routine handles both of these cases.
        'When UseFilmReynolds is set and a film heat transfer model is selected,
        '    mu is calculated at the stagnation temperature.
        ' MU IS RETURNED IN ENGLISH UNITS
        'NOTE: The PropsAvailable logic was primarily added for the benefit of
        '    Callbacks, so that multiple property calculations can be avoided when
        '    (for example) computing the Darby Friction factor for many collocation points.
        'CAUTION: When PropsAvailable is set TRUE, the CALLER MUST SUPPLY ALL
        '    REQUIRED INFORMATION regarding density, a and gamma!
        Dim REVMOD_ASonic As Single
        Dim AbsFlowInput As Double
        Dim MachNumber As Double
        Dim Re_I As Single
        Dim ZValue As Double, T1stag As Double
        Dim RG1 As Double, Vpipe As Double
        Dim PipeObj1 As CPipe

        AbsFlowInput = Math.Abs(FlowInput)
        ' With both flags set, Mu1 is used exactly as the caller passed it, so the caller must
        ' supply Mu1 as well as density, gamma and a.
        If TMeanSupplied And PropsAvailable Then
            'Nothing to do
        ElseIf Not UseFilmReynolds Or Not (CodeBase.GlobalMod.PipeObj(Pipe).HeatTransferModel = GlobalMod.heattransferEnum.rohsenWall Or
                                    CodeBase.GlobalMod.PipeObj(Pipe).HeatTransferModel = GlobalMod.heattransferEnum.rohsenBulk Or CodeBase.GlobalMod.PipeObj(Pipe).HeatTransferModel = GlobalMod.heattransferEnum.rohsenAverage Or CodeBase.GlobalMod.PipeObj(Pipe).HeatTransferModel = GlobalMod.heattransferEnum.HTTDPS) Or TMeanSupplied Then
            ' Viscosity is taken at the static temperature unless film Reynolds is on, a film heat
            ' transfer model is selected and TMeanSupplied is False.
            Mu1 = mu(Pipe, T1, P1)
        Else
            'Film heat transfer option is selected
            ' then calculate Mu at the stagnation temperature
            PipeObj1 = GlobalMod.PipeObj(Pipe)
            RG1 = PipeObj1.OutputRg(1)
            ZValue = PipeObj1.OutputZ(1)

            ' When PropsAvailable is False, gamma_Local, a_Local and rho_local are computed here
            ' and, being ByRef, returned to the caller for reuse. ZValue is seeded from the pipe's
            ' stored Z before the call.
            If Not PropsAvailable Then '' Need only do this one if props not available - else we know local values are set and think they are valid
                GetProps_Cp_Gamma_Z_ASonic(Pipe, T1, P1, REVMOD_ASonic, gamma_Local, ZValue, a_Local, False, 0, 0, 0, 0, False, False)
                ' Leaving here returns 0, the default of the Single result, and Mu1 is left as it
                ' was.
                If SolverError = SolverErrorEnum.STMCALC_ERROR Then Exit Function
                rho_local = rho(Pipe, T1, P1, RG1, ZValue)
                If SolverError = SolverErrorEnum.STMCALC_ERROR Then Exit Function
            End If
            ' Velocity is divided by density here, so FlowInput must be mass flow on this path.
            ' Abs keeps the Mach number nonnegative for either flow direction.
            Vpipe = AbsFlowInput / rho_local / PipeObj1.Area(diaChangeEnum.diaSolverReduced)

            MachNumber = Vpipe / a_Local
            ' Viscosity for the film models is evaluated at this stagnation temperature, not at
            ' T1.
            T1stag = TStag(Pipe, T1, P1, MachNumber, gamma_Local, RG1, -1)
            PipeObj1 = Nothing
            Mu1 = mu(Pipe, T1stag, P1)
            If SolverError = SolverErrorEnum.STMCALC_ERROR Then Exit Function
        End If

        Dim PipeObj2 As CPipe = GlobalMod.PipeObj(Pipe)
        ' Re = |Q * D / (A * mu)|. For example, Q = 2, D = 0.5, A = 0.196 and mu = 1E-5 give about
        ' 510,000. The result is narrowed to Single.
        Re_I = Abs(FlowInput * PipeObj2.IDFeet(diaChangeEnum.diaSolverReduced) / (PipeObj2.Area(diaChangeEnum.diaSolverReduced) * Mu1))
        PipeObj2 = Nothing

        Re_Arrow = Re_I

    End Function

    ''' <summary>
    ''' Calls SetupTransientData(True) for each junction index from 1 to MaxJctIndex.
    ''' </summary>
    Public Sub SetupTransientData_Arrow()
        Dim JctIndex As Integer

        For JctIndex = 1 To GlobalMod.MaxJctIndex
            Dim withClause As CodeBase.CJctCommon = GlobalMod.JctObj(JctIndex)
            withClause.SetupTransientData(True)
        Next JctIndex

    End Sub

    ''' <summary>
    ''' Each junction index is visited once. Only spray junctions and JctType 21 relief valves are
    ''' updated, and every other junction type is left unchanged.
    ''' </summary>
    Sub UpdateSprayJcts_Arrow()
        'SUBROUTINE UPDATE_SPRAY_JCTS
        '   UPDATES FLOW AND MASS FLOW CHARACTERISTICS FOR SPRAY TYPE JUNCTIONS
        '       (including relief valves and pumps that operate as spray junction (i.e. full open)
        '
        '   JCTOBJ(JctType).JSpray.LossType CONTROLS THE CALCULATION METHOD AS FOLLOWS:
        '       0 - Driven by a user input k factor
        '       3 - Driven by a curve fit or a table of user input values (F=f(Q,rho))
        '
        '   CORRECTION FACTORS:
        '       JCTOBJ(JctType).JSpray.RSpray
        '       JCTOBJ(JctType).JSpray.RSpray is OVERWRITTEN by the loss calculations.
        '       JCTOBJ(JctType).JSpray.RSpray is used FOR ALL OPTIONS
        '

        Const SONICFLOW_THRESHOLD As Double = 0.995
        Dim JctIndex As Integer
        Dim gamma As Double
        Dim Gamma_Factor_J As Double
        Dim MDot_Max As Double
        Dim PipeIndex As Integer, PipeEndPoint As Integer
        Dim PressureDifference As Single
        Dim Pout As Double
        Dim MDotSpray As Single  ' This is always in solver units
        Dim KFactor As Single
        Dim i As Integer
        Dim JctDensity As Single
        Dim FlowTerm As Single
        Dim InputFlow As Single
        Dim RefDensityRatio As Single
        Dim CurveFactor As Single
        Dim TStateIncoming As Double
        Dim ZStagIncoming As Double
        Dim Max_Flow As Double
        Dim F As Single
        Dim LegPipeIndex As Integer
        Dim Counter As Integer
        Dim DataSetIndex As Integer

        ' Iterate on each spray junction in system
        For JctIndex = 1 To GlobalMod.MaxJctIndex
            Dim withClause As CodeBase.CJctCommon = GlobalMod.JctObj(JctIndex)
            ' The upstream pipe and its end point are found for every junction, before the type
            ' check, and reused by both the spray and relief branches.
            PipeIndex = withClause.GetFirstOpenUpstreamPipeIndex(False) ' Checks flow in upstream legs

            PipeEndPoint = FindPipeEndpoint(PipeIndex, JctIndex)

            If GlobalMod.JctObj(JctIndex).JctType = GlobalMod.jcttypeEnum.jctSPRAY Then
                ' The choke flag is cleared each pass, so a choke found on an earlier pass does
                ' not persist.
                withClause.JSpray.IsChoked = False
                If SprayTypeJctIsOpen(JctIndex) Then ' First handles choke, then the loss calculations
                    gamma = GetGammaAtSprayJct(JctIndex)
                    ZStagIncoming = GetZAtSprayJct(JctIndex)
                    ' For gamma = 1.4 this is 1.2 ^ 3.5, about 1.893.
                    Gamma_Factor_J = ((gamma + 1) / 2) ^ (gamma / (gamma - 1))
                    ' With several open legs the junction stagnation state is used. With one open
                    ' leg the state comes from that pipe's end at this junction.
                    If withClause.NumOpenLegsAtJct > 1 Then
                        TStateIncoming = withClause.OutputTemperatureStag
                        Pout = withClause.OutputPressureStag
                    Else
                        TStateIncoming = GlobalMod.PipeObj(PipeIndex).OutputTemperatureStag(PipeEndPoint)
                        Pout = GlobalMod.PipeObj(PipeIndex).OutputPressureStag(PipeEndPoint)
                    End If

                    ' The net flow into the junction is negated, so positive MDotSpray means flow
                    ' leaving through the spray.
                    MDotSpray = -NetFlowIntoJunction(JctIndex, 1)
                    ' CHOKE OR SONIC FLOW CHECK
                    If (withClause.CdASolver(False)) > 0 Then
                        If Pout >= P_Exit(JctIndex) Then
                            ' Sonic mass flow is CdA * P0 * MachFunction(M = 1) / sqrt(T0), using
                            ' stagnation state. Abs keeps Sqrt real if the temperature comes in
                            ' negative.
                            Max_Flow = withClause.CdASolver(False) * Pout * MachFunction(1, gamma, ZStagIncoming, withClause.OutputRg) / Sqrt(Abs(TStateIncoming))
                            ' Flow above 99.5% of the sonic limit counts as choked. For example,
                            ' Max_Flow = 10 marks anything above 9.95 as choked.
                            If (MDotSpray > SONICFLOW_THRESHOLD * Max_Flow) Then
                                ' CHOKED OR SONIC FLOW
                                withClause.JSpray.IsChoked = True
                                ' On the choked path RSpray is pressure divided by flow, not
                                ' pressure divided by flow squared as in the loss branches.
                                ' FlowOut is pinned to the sonic limit, and the loss calculations
                                ' below are skipped.
                                withClause.JSpray.RSpray = Pout / Max_Flow
                                withClause.JSpray.FlowOut = Max_Flow
                            End If
                        ElseIf (P_Exit(JctIndex) > Pout) Then
                            ' REVERSE FLOW - ensure positive mdotspray for comparison
                            MDotSpray = Abs(MDotSpray)

                            ' In reverse flow the exit pressure is the upstream pressure. The
                            ' temperature is always the junction stagnation value, even with a
                            ' single open leg.
                            Max_Flow = withClause.CdASolver(False) * P_Exit(JctIndex) * MachFunction(1, gamma, ZStagIncoming, withClause.OutputRg) / CommonNumbers.Sqrt(Abs(withClause.OutputTemperatureStag))
                            If (MDotSpray > SONICFLOW_THRESHOLD * Max_Flow) Then
                                ' CHOKED OR SONIC FLOW
                                withClause.JSpray.IsChoked = True
                                withClause.JSpray.RSpray = P_Exit(JctIndex) / Max_Flow
                                withClause.JSpray.FlowOut = Max_Flow
                            End If
                        End If

                    Else
                        withClause.JSpray.IsChoked = False
                    End If

                    If Not withClause.JSpray.IsChoked Then 'If not choked then we go through loss calcs to determine flow.
                        '       DETERMINE HOW RSPRAY SHOULD BE COMPUTED

                        If (withClause.JSpray.LossType = SprayLossTypeEnum.sprType_KFact_closure) Then '' Driven by a user input k factor

                            '  DETERMINE K-FACTOR FROM MassFlow RATE AND DENSITIES OF ATTACHED
                            '  JUNCTIONS

                            PipeIndexAndEndPointForJctKFactor(PipeIndex, JctIndex, i, PipeEndPoint)
                            KFactor = FindKFactorOrifice(JctIndex, MDotSpray, i)

                            If KFactor > 0 Then
                                ' RSpray = K / (2 * rho * A^2), scaled by a fixed factor. The same
                                ' factor appears in every K-based branch of this routine and must
                                ' stay consistent across them.
                                withClause.JSpray.RSpray = KFactor / (2 * DensityFromPT(PipeIndex, PipeEndPoint) * GlobalMod.PipeObj(PipeIndex).Area(diaChangeEnum.diaSolver) ^ 2) * 0.0002158399718807119
                            Else
                                ' A nonpositive K falls back to RSpray = 1 rather than a zero
                                ' loss.
                                withClause.JSpray.RSpray = 1
                            End If
                            If (withClause.NumOpenLegsAtJct > 1) Then
                                ' DesignFactor is applied only when more than one leg is open.
                                withClause.JSpray.RSpray = withClause.JSpray.RSpray * GlobalMod.JctObj(JctIndex).DesignFactor
                            End If

                        ElseIf (withClause.JSpray.LossType = SprayLossTypeEnum.sprType_KoK1_closure) Then '' Driven by a curve fit or a table of user input values (F=f(Q,rho))

                            'CALCULATE TOTAL FLOW RATE INTO JUNCTION

                            InputFlow = 0#
                            ' Legs whose signed index has the same sign as their FlowLeg add flow,
                            ' and the others subtract. For example, leg +3 with FlowLeg +2 and leg
                            ' -5 with FlowLeg +1 give 2 - 1 = 1. The final Abs drops the net
                            ' direction.
                            For Counter = 1 To withClause.NumLegsAtJct
                                LegPipeIndex = withClause.LegsAtJctSigned(Counter)
                                If (Sign(LegPipeIndex) = Sign(SolverLegObj(Abs(LegPipeIndex)).FlowLeg)) Then
                                    ' Abs above should not be needed but no trust
                                    LegPipeIndex = Abs(LegPipeIndex)
                                    InputFlow = InputFlow + Abs(SolverLegObj(LegPipeIndex).FlowLeg)
                                Else
                                    ' Abs above should not be needed but no trust
                                    LegPipeIndex = Abs(LegPipeIndex)
                                    InputFlow = InputFlow - Abs(SolverLegObj(LegPipeIndex).FlowLeg)
                                End If
                            Next Counter
                            InputFlow = Abs(InputFlow)

                            ' Find density at spray junction, depending on flow type
                            With withClause.JSpray
                                ' For FlowType other than 0, JctDensity is 1, so every later
                                ' division by JctDensity has no effect.
                                If (.FlowType = 0) Then
                                    JctDensity = GetRhoAtSprayJct(JctIndex)
                                Else
                                    'FLOWTYPE is 1 or 2 - Based on reference volume flow at standard inlet pressure and inlet temperature
                                    JctDensity = 1
                                End If

                                If (.CurveFitType = 1) Then '' F = (Ko + K1 * Q + K2 * Q ^ 2 + K3 * Q ^ 3 + K4 * Q ^ 4) * rho/rho_do
                                    ' Zero inflow sets RSpray to -1 as a marker before the
                                    ' polynomial, whose terms use negative powers of InputFlow, is
                                    ' evaluated.
                                    If (InputFlow = 0) Then
                                        'UPSTREAM_FLOW IS ZERO AND equation has no constant term
                                        ' therefore F goes to infinity
                                        .RSpray = -1
                                        ' R_SPRAY <0 => use F_MAX
                                    ElseIf (InputFlow = 0 And JctConstant(JctIndex, 2) = 0) Then
                                        ' CONSTANT TERM IS ZERO
                                        .RSpray = 1
                                    Else
                                        ' POSITIVE INFLOW and POSSIBLE CONSTANT TERM - COMPUTE F

                                        .RSpray = 0

                                        'JctConstant() is based on using volume flow at standard inlet pressure and temperature for components 0 - 4

                                        For Counter = 0 To 4
                                            ' Each term is K(n) * Q^(n - 2), so the sum is the
                                            ' loss polynomial divided by Q squared. For example,
                                            ' only K2 = 3 with a density ratio of 1 gives RSpray =
                                            ' 3 at any flow.
                                            RefDensityRatio = JctObj(JctIndex).RefDensityRatio(GetRhoAtSprayJct(JctIndex))
                                            If (.FlowType = 1) Then
                                                .RSpray = .RSpray + JctConstant(JctIndex, Counter) / (RefDensityRatio ^ Counter) * RefDensityRatio * InputFlow ^ (Counter - 2)
                                            Else
                                                .RSpray = .RSpray + JctConstant(JctIndex, Counter) * RefDensityRatio / (JctDensity ^ Counter) * InputFlow ^ (Counter - 2)
                                            End If
                                        Next Counter

                                        ' A zero or negative polynomial sum falls back to RSpray =
                                        ' 1, so the later square root stays finite.
                                        If (.RSpray <= 0) Then
                                            .RSpray = 1
                                        End If
                                    End If

                                    If (GlobalMod.JctObj(JctIndex).NumOpenLegsAtJct > 1) Then
                                        .RSpray = .RSpray * GlobalMod.JctObj(JctIndex).DesignFactor
                                    End If

                                ElseIf (.CurveFitType = 2) Then '' Driven by a table of user input values (F=f(Q,rho))
                                    '  F - f(Q,rho) DETERMINED BY TABLE LOOKUP.
                                    '      This is based on the assumption that pressure loss in a tee does
                                    '      not depend on branching flow.  i.e. the tee branching flow subroutine
                                    '      prevents energy from being removed from a tee when flow occurs in a branch
                                    '      leg. In reality, energy is gained in the tee due to the flow entering the
                                    '      branch line.  Thus the pressure loss coefficient for a tee should be different
                                    '      for different flow rates in a branch line.

                                    CurveFactor = 1

                                    FlowTerm = InputFlow / JctDensity

                                    ' A data set index of 0 or less means no table was found, and
                                    ' RSpray becomes the -1 marker.
                                    DataSetIndex = COMPDATA.RawDataManager.GetDataSetIndex(GlobalMod.JctObj(JctIndex).RawDataFileName)

                                    If (DataSetIndex > 0) Then
                                        RefDensityRatio = JctObj(JctIndex).RefDensityRatio(GetRhoAtSprayJct(JctIndex))

                                        If (.FlowType = 1) Then
                                            'FLOWTYPE is 1 - Based on reference volume flow at standard inlet pressure and inlet temperature
                                            ' THEN MULTIPLY BY RefDensityRatio

                                            F = COMPDATA.RawDataManager(DataSetIndex).GetInterpolatedValueSolverUnits(FlowTerm / RefDensityRatio, 1, True, 0, False, False, False) * RefDensityRatio
                                        Else
                                            'FLOWTYPE is 0 Based on flow
                                            F = COMPDATA.RawDataManager(DataSetIndex).GetInterpolatedValueSolverUnits(FlowTerm, 1, True, 0, False, False, False) * RefDensityRatio
                                        End If

                                        If (UNITS.IsUnitsInFamily(11, COMPDATA.RawDataManager(DataSetIndex).YUnits(1))) Then
                                            F = CurveFactor * F
                                        End If

                                        ' RSPRAY IS DEFINED AS PRESSURE LOSS DIVIDED BY MASS FLOW RATE SQUARED
                                        If (InputFlow <> 0) Then
                                            ' Input F is pressure drop, so divide by flow squared
                                            .RSpray = F / (InputFlow ^ 2)

                                            If (GlobalMod.JctObj(JctIndex).NumOpenLegsAtJct > 1) Then
                                                .RSpray = .RSpray * GlobalMod.JctObj(JctIndex).DesignFactor
                                            End If

                                        Else
                                            .RSpray = -1
                                        End If
                                    Else
                                        .RSpray = -1
                                    End If
                                End If
                            End With
                        End If

                        '       CALCULATE MASS FLOW BASED ON CURRENT ESTIMATED UPSTREAM PRESSURE
                        If (withClause.NumOpenLegsAtJct = 1) Then
                            PressureDifference = PipeObj(PipeIndex).OutputPressureStag(PipeEndPoint) - P_Exit(JctIndex)
                        Else
                            PressureDifference = withClause.OutputPressureStag - P_Exit(JctIndex)
                        End If

                        If (PressureDifference <> 0 And withClause.JSpray.RSpray > 0) Then
                            'FLIP SIGN OF PRESSURE DIFFERENCE IN SQRT
                            withClause.JSpray.FlowOut = Sign(PressureDifference) * Sqrt(Abs(PressureDifference / withClause.JSpray.RSpray))
                        Else
                            withClause.JSpray.FlowOut = 0
                        End If


                    End If
                    '   END SPRAY_TYPE_JCT_IS_OPEN
                End If

            ElseIf (withClause.JctType = 21) Then ' Relief valve treated like a spray junction
                withClause.JReliefValve.IsChoked = False
                ' Only relief valves of type 3 that are currently open are treated like spray
                ' junctions.
                If (ReliefValveType(JctIndex) = 3 And GlobalMod.JctObj(JctIndex).GetJctState() = GlobalMod.jctstatusEnum.jctstatusOpen) Then

                    '   SECTION CHECKS TO SEE IF SONIC OR CHOKED FLOW EXISTS
                    gamma = GetGammaAtSprayJct(JctIndex)
                    ZStagIncoming = GetZAtSprayJct(JctIndex)

                    Gamma_Factor_J = ((gamma + 1) / 2) ^ (gamma / (gamma - 1))

                    If (withClause.NumOpenLegsAtJct > 1) Then
                        TStateIncoming = withClause.OutputTemperatureStag
                        Pout = withClause.OutputPressureStag
                    Else
                        TStateIncoming = GlobalMod.PipeObj(PipeIndex).OutputTemperatureStag(PipeEndPoint)
                        Pout = GlobalMod.PipeObj(PipeIndex).OutputPressureStag(PipeEndPoint)
                    End If

                    'MDotSpray CAN BE NEGATIVE

                    MDotSpray = -NetFlowIntoJunction(JctIndex, 1)
                    ' CHOKE OR SONIC FLOW CHECK

                    If ((withClause.CdASolver(False)) > 0) Or withClause.JReliefValve.LossType = ReliefvLossTypeEnum.ReliefvType_CvFromKoKc Or withClause.JReliefValve.LossType = ReliefvLossTypeEnum.ReliefvType_LiquidSizing Or withClause.JReliefValve.LossType = ReliefvLossTypeEnum.ReliefvType_KcVOdotRho Or withClause.JReliefValve.LossType = ReliefvLossTypeEnum.ReliefvType_ASHRAEGuide Then ' Only check if we basically have a flow area

                        If (Pout >= P_Exit(JctIndex)) Then
                            If withClause.JReliefValve.LossType = ReliefvLossTypeEnum.ReliefvType_CvFromKoKc Or withClause.JReliefValve.LossType = ReliefvLossTypeEnum.ReliefvType_LiquidSizing Or withClause.JReliefValve.LossType = ReliefvLossTypeEnum.ReliefvType_KcVOdotRho Or withClause.JReliefValve.LossType = ReliefvLossTypeEnum.ReliefvType_ASHRAEGuide Then
                                With GlobalMod.PipeObj(PipeIndex)
                                    ' The Cv or Kv sonic limit uses gamma, Z, Rg and Mach at the
                                    ' adjacent pipe end, not the junction values used in the CdA
                                    ' formula.
                                    MDot_Max = SonicFlowWithCvKv(JctIndex, PipeIndex, TStateIncoming, Pout, .OutputGamma(PipeEndPoint), .OutputZ(PipeEndPoint), .OutputRg(PipeEndPoint), .OutputMachNumber(PipeEndPoint))
                                End With
                            Else
                                MDot_Max = withClause.CdASolver(False) * Pout * MachFunction(1, gamma, ZStagIncoming, withClause.OutputRg) / Sqrt(Abs(TStateIncoming))
                            End If
                            If (MDotSpray > SONICFLOW_THRESHOLD * MDot_Max) Then
                                ' CHOKED OR SONIC FLOW
                                withClause.JReliefValve.IsChoked = True
                                withClause.JReliefValve.RSpray = Pout / MDot_Max
                                ' Relief valves store the pinned flow in MDotSpray, whereas spray
                                ' junctions use FlowOut.
                                withClause.JReliefValve.MDotSpray = MDot_Max
                            End If
                        ElseIf (P_Exit(JctIndex) > Pout) Then
                            ' REVERSE FLOW - make MDotSpray positive for comparison
                            MDotSpray = Abs(MDotSpray)
                            If withClause.JReliefValve.LossType = ReliefvLossTypeEnum.ReliefvType_CvFromKoKc Or withClause.JReliefValve.LossType = ReliefvLossTypeEnum.ReliefvType_LiquidSizing Or withClause.JReliefValve.LossType = ReliefvLossTypeEnum.ReliefvType_KcVOdotRho Or withClause.JReliefValve.LossType = ReliefvLossTypeEnum.ReliefvType_ASHRAEGuide Then
                                With GlobalMod.PipeObj(PipeIndex)
                                    MDot_Max = SonicFlowWithCvKv(JctIndex, PipeIndex, TStateIncoming, P_Exit(JctIndex), .OutputGamma(PipeEndPoint), .OutputZ(PipeEndPoint), .OutputRg(PipeEndPoint), .OutputMachNumber(PipeEndPoint))
                                End With
                            Else
                                MDot_Max = withClause.CdASolver(False) * P_Exit(JctIndex) * MachFunction(1, gamma, ZStagIncoming, withClause.OutputRg) / Sqrt(Abs(withClause.OutputTemperatureStag))
                            End If
                            If (MDotSpray > SONICFLOW_THRESHOLD * MDot_Max) Then
                                ' CHOKED OR SONIC FLOW
                                withClause.JReliefValve.IsChoked = True
                                withClause.JReliefValve.RSpray = P_Exit(JctIndex) / MDot_Max
                                withClause.JReliefValve.MDotSpray = MDot_Max
                            End If
                        End If

                    Else
                        withClause.JReliefValve.IsChoked = False
                    End If


                    If Not withClause.JReliefValve.IsChoked Then 'If not choked then we go through loss calcs to determine flow.
                        '       DETERMINE HOW RSPRAY SHOULD BE COMPUTED
                        If (withClause.JReliefValve.LossType = ReliefvLossTypeEnum.ReliefvType_CvFromKoKc Or withClause.JReliefValve.LossType = ReliefvLossTypeEnum.ReliefvType_LiquidSizing Or withClause.JReliefValve.LossType = ReliefvLossTypeEnum.ReliefvType_KcVOdotRho Or withClause.JReliefValve.LossType = ReliefvLossTypeEnum.ReliefvType_ASHRAEGuide) Then
                            ' K factor from Cv or Kv, using the pipe adjacent to the relief junction
                            KFactor = K_From_Cv_Or_Kv_Arrow(JctIndex, GlobalMod.PipeObj(PipeIndex).OutputFlowPipe, -1, -1)

                            If (KFactor > 0) Then
                                withClause.JReliefValve.RSpray = KFactor / (2 * DensityFromPT(PipeIndex, PipeEndPoint) * GlobalMod.PipeObj(PipeIndex).Area(diaChangeEnum.diaSolver) ^ 2) * 0.0002158399718807119
                            Else
                                withClause.JReliefValve.RSpray = 1
                            End If
                            If (withClause.NumOpenLegsAtJct > 1) Then
                                withClause.JReliefValve.RSpray = withClause.JReliefValve.RSpray * GlobalMod.JctObj(JctIndex).DesignFactor
                            End If
                        ElseIf (withClause.JReliefValve.LossType = ReliefvLossTypeEnum.ReliefvType_K_Pipe_C) Then
                            'Loss coefficient based on Kin which is based on upstream pipe.
                            If Abs(GlobalMod.PipeObj(PipeIndex).OutputFlowPipe) <> 0 Then
                                ' JctConstant index 0 is used directly as the K value. Zero pipe
                                ' flow gives RSpray = 1.
                                withClause.JReliefValve.RSpray = JctConstant(JctIndex, 0) / (2 * DensityFromPT(PipeIndex, PipeEndPoint) * GlobalMod.PipeObj(PipeIndex).Area(diaChangeEnum.diaSolver) ^ 2) * 0.0002158399718807119

                            Else
                                withClause.JReliefValve.RSpray = 1
                            End If
                            If (withClause.NumOpenLegsAtJct > 1) Then
                                withClause.JReliefValve.RSpray = withClause.JReliefValve.RSpray * GlobalMod.JctObj(JctIndex).DesignFactor
                            End If

                        ElseIf (withClause.JReliefValve.LossType = ReliefvLossTypeEnum.ReliefvType_KFact_Closure) Then

                            '' Driven by a user input k factor

                            '  DETERMINE K-FACTOR FROM MassFlow RATE AND DENSITIES OF ATTACHED
                            '  JUNCTIONS

                            PipeIndexAndEndPointForJctKFactor(PipeIndex, JctIndex, i, PipeEndPoint)

                            ' Unlike the spray K-factor branch, no DesignFactor is applied here.
                            KFactor = FindKFactorOrifice(JctIndex, MDotSpray, i)

                            If (KFactor > 0) Then
                                withClause.JReliefValve.RSpray = KFactor / (2 * DensityFromPT(PipeIndex, PipeEndPoint) * GlobalMod.PipeObj(PipeIndex).Area(diaChangeEnum.diaSolver) ^ 2) * 0.0002158399718807119
                            Else
                                withClause.JReliefValve.RSpray = 1
                            End If

                        ElseIf (withClause.JReliefValve.LossType = ReliefvLossTypeEnum.ReliefvType_CurveFit) Then '' Driven by a curve fit or a table of user input values (F=f(Q,rho))
                            'CALCULATE TOTAL FLOW RATE INTO JUNCTION
                            InputFlow = 0.0#
                            For Counter = 1 To withClause.NumLegsAtJct
                                LegPipeIndex = withClause.LegsAtJctSigned(Counter)
                                If (Sign(LegPipeIndex) = Sign(SolverLegObj(Abs(LegPipeIndex)).FlowLeg)) Then
                                    ' Abs above should not be needed but no trust
                                    LegPipeIndex = Abs(LegPipeIndex)
                                    InputFlow = InputFlow + Abs(SolverLegObj(LegPipeIndex).FlowLeg)

                                Else
                                    ' Abs above should not be needed but no trust
                                    LegPipeIndex = Abs(LegPipeIndex)
                                    InputFlow = InputFlow - Abs(SolverLegObj(LegPipeIndex).FlowLeg)
                                End If
                            Next Counter
                            InputFlow = Abs(InputFlow)

                            ' Find density at relief junction, depending on flow type
                            With withClause.JReliefValve
                                If (.FlowType = 0) Then
                                    JctDensity = GetRhoAtSprayJct(JctIndex)
                                Else
                                    'FLOWTYPE is 1 or 2 - Based on reference volume flow at standard inlet pressure and inlet temperature
                                    JctDensity = 1
                                End If

                                If (.CurveFitType = 1) Then '' F = (Ko + K1 * Q + K2 * Q ^ 2 + K3 * Q ^ 3 + K4 * Q ^ 4) * rho/rho_do
                                    If (InputFlow = 0) Then
                                        'UPSTREAM_FLOW IS ZERO AND equation has no constant term
                                        ' therefore F goes to infinity
                                        .RSpray = -1
                                        ' R_SPRAY <0 => use F_MAX
                                    ElseIf (InputFlow = 0 And JctConstant(JctIndex, 2) = 0) Then
                                        ' CONSTANT TERM IS ZERO
                                        .RSpray = 1
                                    Else
                                        ' POSITIVE INFLOW and POSSIBLE CONSTANT TERM - COMPUTE F
                                        .RSpray = 0
                                        'JctConstant() is based on using volume flow at standard inlet pressure and temperature for components 0 - 4
                                        For Counter = 0 To 4
                                            RefDensityRatio = JctObj(JctIndex).RefDensityRatio(GetRhoAtSprayJct(JctIndex))
                                            If (.FlowType = 1) Then
                                                ' JctDensity is 1 whenever FlowType is 1, so the
                                                ' extra division by JctDensity ^ Counter leaves this
                                                ' equal to the spray-junction form.
                                                .RSpray = .RSpray + JctConstant(JctIndex, Counter) / (RefDensityRatio ^ Counter) * RefDensityRatio / (JctDensity ^ Counter) * InputFlow ^ (Counter - 2)

                                            Else
                                                .RSpray = .RSpray + JctConstant(JctIndex, Counter) * RefDensityRatio / (JctDensity ^ Counter) * InputFlow ^ (Counter - 2)

                                            End If
                                        Next
                                        If (.RSpray <= 0) Then
                                            .RSpray = 1
                                        End If
                                    End If
                                    If (GlobalMod.JctObj(JctIndex).NumOpenLegsAtJct > 1) Then
                                        .RSpray = .RSpray * GlobalMod.JctObj(JctIndex).DesignFactor
                                    End If

                                ElseIf (.CurveFitType = 2) Then '' Driven by a table of user input values (F=f(Q,rho))
                                    '  F - f(Q,rho) DETERMINED BY TABLE LOOKUP.
                                    '      This is based on the assumption that pressure loss in a tee does
                                    '      not depend on branching flow.  i.e. the tee branching flow subroutine
                                    '      prevents energy from being removed from a tee when flow occurs in a branch
                                    '      leg. In reality, energy is gained in the tee due to the flow entering the
                                    '      branch line.  Thus the pressure loss coefficient for a tee should be different
                                    '      for different flow rates in a branch line.
                                    CurveFactor = 1
                                    FlowTerm = InputFlow / JctDensity
                                    DataSetIndex = COMPDATA.RawDataManager.GetDataSetIndex(GlobalMod.JctObj(JctIndex).RawDataFileName)

                                    If (DataSetIndex > 0) Then
                                        RefDensityRatio = JctObj(JctIndex).RefDensityRatio(GetRhoAtSprayJct(JctIndex))
                                        If (.FlowType = 1) Then
                                            'FLOWTYPE is 1 - Based on reference volume flow at standard inlet pressure and inlet temperature
                                            ' THEN MULTIPLY BY RefDensityRatio
                                            F = COMPDATA.RawDataManager(DataSetIndex).GetInterpolatedValueSolverUnits(FlowTerm / RefDensityRatio, 1, True, 0, False, False, False) * RefDensityRatio
                                        Else
                                            'FLOWTYPE is 0 Based on flow
                                            F = COMPDATA.RawDataManager(DataSetIndex).GetInterpolatedValueSolverUnits(FlowTerm, 1, True, 0, False, False, False) * RefDensityRatio
                                        End If
                                        If (UNITS.IsUnitsInFamily(11, COMPDATA.RawDataManager(DataSetIndex).YUnits(1))) Then
                                            F = CurveFactor * F
                                        End If
                                        ' RSPRAY IS DEFINED AS PRESSURE LOSS DIVIDED BY MASS FLOW RATE SQUARED
                                        If (InputFlow <> 0) Then
                                            ' Input F is pressure drop, so divide by flow squared
                                            .RSpray = F / (InputFlow ^ 2)
                                            If (GlobalMod.JctObj(JctIndex).NumOpenLegsAtJct > 1) Then
                                                .RSpray = .RSpray * GlobalMod.JctObj(JctIndex).DesignFactor
                                            End If
                                        Else
                                            .RSpray = -1
                                        End If
                                    Else
                                        .RSpray = -1
                                    End If
                                End If
                            End With
                        End If

                        '       CALCULATE MASS FLOW BASED ON CURRENT ESTIMATED UPSTREAM PRESSURE
                        If (withClause.NumOpenLegsAtJct = 1) Then
                            PressureDifference = PipeObj(PipeIndex).OutputPressureStag(PipeEndPoint) - P_Exit(JctIndex)
                        Else
                            PressureDifference = withClause.OutputPressureStag - P_Exit(JctIndex)
                        End If

                        ' RSpray is only used as a divisor when positive. A zero pressure
                        ' difference, or the -1 "use F_MAX" marker from the curve-fit branches,
                        ' gives MDotSpray = 0 and resets RSpray to 0.1, so no negative RSpray
                        ' leaves this routine for a relief valve.
                        If (PressureDifference <> 0 And withClause.JReliefValve.RSpray > 0) Then
                            'FLIP SIGN OF PRESSURE DIFFERENCE IN SQRT
                            withClause.JReliefValve.MDotSpray = Sign(PressureDifference) * Sqrt(Abs(PressureDifference / withClause.JReliefValve.RSpray))
                        Else
                            withClause.JReliefValve.MDotSpray = 0
                            withClause.JReliefValve.RSpray = 0.1
                        End If

                    End If
                End If
            End If

        Next JctIndex
    End Sub

    ''' <summary>
    ''' Index refers to a pipe or a junction, depending on ObjType, and only sets which Rg, and for
    ''' database 6 which composition, is used.
    ''' </summary>
    Public Sub UpdateSTPConditions(ByVal Index As Short, ByRef ObjType As objtypesEnum)


        Dim Rg1 As Double
        Dim Z_temp As Single
        Dim FluidComp() As Double
        Dim SpecificPipe As CPipe
        Dim SpecificJct As CJctCommon

        ' This procedure determines the density at standard temperature and pressure
        '   and at normal temperature.
        ' The globals are then used when needed in the solver during the solution process.

        ' The compressibility factor of the fluid is determined at these conditions
        '   and the density follows from rho = P / T / (Z * Rg).

        If ObjType = objtypesEnum.objtypePipe Then
            SpecificPipe = GlobalMod.PipeObj(Index)
            Rg1 = SpecificPipe.OutputRg(1)
        Else
            SpecificJct = GlobalMod.JctObj(Index)
            Rg1 = SpecificJct.OutputRg
        End If

        ' The flag is set only for the standard-condition property calls and is cleared at the end
        ' of the routine.
        IgnoreTPLimits = True

        Select Case COMPDATA.SystemData.DatabaseSource

            Case 1, 4

                ' Use Steam and Water tables for compressibility guess for getting a
                '   "Reasonable" Standard Temperature and Pressure Density,
                '   needed to scale velocity for visualization purposes.
                Z_temp = Z_Fluid(1, STP_PRESSURE, STP_TEMPERATURE, 1, True)
                ' Density is P / T / (Z * Rg), divided by a fixed factor that every branch here
                ' shares.
                STP_DENSITY = STP_PRESSURE / STP_TEMPERATURE / (Z_temp * Rg1) / 5.40395279239963

                ' 491.67 is 0 °C on the Rankine scale, so NORMAL_DENSITY is taken at normal
                ' temperature and STP pressure.
                Z_temp = Z_Fluid(1, STP_PRESSURE, 491.67, 1, True)
                If SolverError = SolverErrorEnum.STMCALC_ERROR Then IgnoreTPLimits = False : Exit Sub
                NORMAL_DENSITY = STP_PRESSURE / 491.67 / (Z_temp * Rg1) / 5.40395279239963

            Case 2

                ' THERE IS NO FLEXIBILITY WITH CHEMPAK IF ONE WANTS A REAL GAS RHO
                ' AT SOME PRESSURE AND TEMPERATURE.  TO GET A REAL GAS RHO USE THE
                ' PRESSURE AT THE STP CONDITION AND THE ACTUAL TEMPERATURE AT THAT
                ' LOCATION, USE rho(PIPE) = P / T * Rg1 / Z .
                Z_temp = Z_Fluid(1, STP_PRESSURE, STP_TEMPERATURE, 1, True)
                STP_DENSITY = STP_PRESSURE / STP_TEMPERATURE / (Z_temp * Rg1) / 5.40395279239963

                Z_temp = Z_Fluid(1, STP_PRESSURE, 491.67, 1, True)
                If SolverError = SolverErrorEnum.STMCALC_ERROR Then IgnoreTPLimits = False : Exit Sub
                NORMAL_DENSITY = STP_PRESSURE / 491.67 / (Z_temp * Rg1) / 5.40395279239963


            Case 6

                ReDim FluidComp(RefProp.MaxComps)
                If ObjType = objtypesEnum.objtypePipe Then
                    If Not IsNothing(GlobalMod.PipeObj(Index).FluidComposition) Then
                        ' Array.Copy throws if the source holds fewer than MaxComps + 1 entries.
                        ' If the composition is missing, FluidComp stays all zero and is passed to
                        ' IsCompositionValid.
                        Array.Copy(GlobalMod.PipeObj(Index).FluidComposition, FluidComp, RefProp.MaxComps + 1)

                    End If

                Else
                    If Not IsNothing(GlobalMod.JctObj(Index).FluidComposition) Then
                        Array.Copy(GlobalMod.JctObj(Index).FluidComposition, FluidComp, RefProp.MaxComps + 1)


                    End If

                End If

                ' With an invalid composition neither density is updated, and both keep their
                ' earlier values. A DatabaseSource not listed here also leaves both unchanged.
                If RefProp.IsCompositionValid(FluidComp) Then

                    Z_temp = RefProp.GetProperty_FromPT(RefProp.DynamicPropertyEnum.Z, STP_PRESSURE, STP_TEMPERATURE, FluidComp, 1)
                    STP_DENSITY = STP_PRESSURE / STP_TEMPERATURE / (Z_temp * Rg1) / 5.40395279239963

                    Z_temp = RefProp.GetProperty_FromPT(RefProp.DynamicPropertyEnum.Z, STP_PRESSURE, 491.67, FluidComp, 1)
                    NORMAL_DENSITY = STP_PRESSURE / 491.67 / (Z_temp * Rg1) / 5.40395279239963

                End If


        End Select
        IgnoreTPLimits = False

    End Sub
    ''' <summary>
    ''' Z_Start is ByRef, so a zero start value is replaced by 1 in the caller too. P1, T1 and Pipe
    ''' are ByVal, so limiting or clamping them here does not reach the caller.
    ''' </summary>
    Function Z(ByVal Pipe As Short, ByVal P1 As Double, ByVal T1 As Double, Optional ByRef Z_Start As Double = 1) As Double
        'THIS FUNCTION RETURNS THE ISOTHERMAL COMPRESSIBILITY FACTOR OF THE FLUID
        '   - BASED ON SPECIFIED PRESSURE AND TEMPERATURE.

        If Z_Start = 0 Then Z_Start = 1
        ' Pressure and temperature are limited before any database is queried.
        P1 = PressureLimit(P1)
        T1 = TemperatureLimit(T1)

        Dim i As Short
        Dim ComponentIndex As Short
        Dim result As Double

        Select Case COMPDATA.SystemData.DatabaseSource
            Case 1, 4

                ComponentIndex = 1
                result = Z_Fluid(ComponentIndex, P1, T1, Z_Start, False)

            Case 2
                ' THERE IS NO FLEXIBILITY WITH CHEMPAK IF ONE WANTS A REAL GAS RHO
                ' AT SOME PRESSURE AND TEMPERATURE.  TO GET A REAL GAS RHO USE THE
                ' PRESSURE AT THE STP CONDITION AND THE ACTUAL TEMPERATURE AT THAT
                '   LOCATION, USE rho(PIPE) = P / T * Rg1 / Z .
                Chempak.AFTSetConcentrations(SolveMod.NumberOfPureFluids, Pipe, objtypesEnum.objtypePipe,
                                       COMPDATA.SolutionData.ConcentrationBalance)
                ' A positive i after the call is treated as a failed lookup and gives Z = 1.
                result = Chempak.RENVEVIAGetChempakPropertyPT(8, P1, T1, 0, i, 0, True, 1)
                If i > 0 Then
                    result = 1
                Else

                    If result <= 0 Then
                        result = 1
                    End If

                End If

            Case 6
                ' PipeObj is indexed from 1, so a Pipe below 1 takes pipe 1's composition.
                If Pipe < 1 Then
                    Pipe = 1
                End If
                result = CodeBase.RefProp.GetProperty_FromPT(CodeBase.RefProp.DynamicPropertyEnum.Z, P1, T1, GlobalMod.PipeObj(Pipe).FluidComposition, 1)

        End Select
        ' Any nonpositive Z, including the 0 left by an unlisted database source, becomes 0.01, so
        ' callers dividing by Z never divide by zero.
        If result <= 0 Then
            result = 0.01
        End If
        Return result


    End Function

End Module
