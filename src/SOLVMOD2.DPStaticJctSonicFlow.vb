' Derives junction-level results for a flow solver from values already held on junction, pipe and
' solver-leg objects. These results are the static pressure difference across a junction, a K
' factor for an orifice-like restriction, compressor and fan warnings after a run, a check for
' legs whose set flow exceeds choked flow, the area at which flow reaches Mach 1, and the choked
' flow through a CvKv-rated valve. The routines share the module-level JctObj, PipeObj and
' SolverLegObj collections and the P_Exit array. SonicFlowWithCvKv also writes P_Exit and a relief
' valve's variable Cv and XT, so callers reading those afterwards see its results.
Option Strict Off
Option Explicit On

Imports System.Math

Partial Module SOLVMOD2

    ''' <summary>
    ''' Returns upstream static pressure minus downstream static pressure for the junction, choosing
    ''' which pipe ends and junction values to compare from the junction type and its leg count. Any
    ''' type or leg count that no branch handles falls to the final Else, which returns either 0 or
    ''' the value GetSpecialOutputFlags gives for flag 3.
    ''' </summary>
    Friend Function DPStatic_Jct(ByRef JctIndex As Integer) As Single

        Const DPZeroFlow As Single = 0


        Dim DPStatic As Single = 0
        Dim PipeIndex As Integer
        Dim MinPipe As Integer, MaxPipe As Integer
        ' Both pressures start at 0, so a side whose pipe index resolves to 0 contributes 0 to the
        ' difference.
        Dim StatPress1 As Double, StatPress2 As Double, PipeIndex1 As Integer

        With JctObj(JctIndex)
            'not a pump and not an endjunction and has 2 legs
            If .JctType <> eJctType.typPump And .JctType <> eJctType.typEndJct And .JctType <> eJctType.typCombining And .JctType <> eJctType.typEnvironment And .NumberOfPipes = 2 Then
                'get min and max pipes
                If .PipeIndexSigned(1) > 0 Then
                    ' In a two-leg pass-through junction, the leg with a positive signed index
                    ' supplies StatPress1 from its pipe end 2, and the leg with a negative signed
                    ' index supplies StatPress2 from its end 1. If both legs share a sign, only
                    ' one side is filled and the other stays 0.
                    MinPipe = 2
                    PipeIndex1 = .PipeIndex(1)
                ElseIf .PipeIndexSigned(2) > 0 Then
                    MinPipe = 2
                    PipeIndex1 = .PipeIndex(2)
                End If
                If PipeIndex1 > 0 Then
                    With PipeObj(PipeIndex1)
                        StatPress1 = PStatic(PipeIndex1, .OutputPressureStag(MinPipe), .OutputMachNumber(MinPipe), .OutputGamma(MinPipe), .OutputRg(MinPipe), .OutputTemperatureStag(MinPipe), .OutputTemperatureStatic(MinPipe))
                    End With
                End If
                If .PipeIndexSigned(1) < 0 Then
                    MaxPipe = 1
                    PipeIndex = .PipeIndex(1)
                ElseIf .PipeIndexSigned(2) < 0 Then
                    MaxPipe = 1
                    PipeIndex = .PipeIndex(2)
                End If
                If PipeIndex > 0 Then
                    With PipeObj(PipeIndex)
                        StatPress2 = PStatic(PipeIndex, .OutputPressureStag(MaxPipe), .OutputMachNumber(MaxPipe), .OutputGamma(MaxPipe), .OutputRg(MaxPipe), .OutputTemperatureStag(MaxPipe), .OutputTemperatureStatic(MaxPipe))
                    End With
                End If
                ' For example, 150 at the end-2 side and 120 at the end-1 side give 30; the Double
                ' difference is narrowed to Single.
                DPStatic = CType((StatPress1 - StatPress2), Single)
            ' For a single-leg pump, the pipe end static pressure is paired with the junction's
            ' own OutputPressureStag. When the sign is positive, the pipe's end-2 value is the
            ' minuend; otherwise the junction value is the minuend and pipe end 1 is subtracted.
            ElseIf .JctType = eJctType.typPump And .NumberOfPipes = 1 Then
                'pump delta P is output pressure less input pressure (stagnation)
                PipeIndex = .PipeIndex(1)
                If .PipeIndexSigned(1) > 0 Then 'pump at entrance
                    MaxPipe = 2
                    With PipeObj(PipeIndex)
                        StatPress1 = PStatic(PipeIndex, .OutputPressureStag(MaxPipe), .OutputMachNumber(MaxPipe), .OutputGamma(MaxPipe), .OutputRg(MaxPipe), .OutputTemperatureStag(MaxPipe), .OutputTemperatureStatic(MaxPipe))
                    End With
                    StatPress2 = .OutputPressureStag
                Else 'Pump at discharge
                    MinPipe = 1
                    With PipeObj(PipeIndex)
                        StatPress2 = PStatic(PipeIndex, .OutputPressureStag(MinPipe), .OutputMachNumber(MinPipe), .OutputGamma(MinPipe), .OutputRg(MinPipe), .OutputTemperatureStag(MinPipe), .OutputTemperatureStatic(MinPipe))
                    End With
                    StatPress1 = .OutputPressureStag
                End If
                DPStatic = CType((StatPress1 - StatPress2), Single)
            ElseIf (.JctType = eJctType.typFanJct And .NumberOfPipes = 1) Then 'A fan jct has DP at the end.
                ' A fan junction returns a nonzero result only when its leg sign is positive and
                ' either the pipe is not UNCHOKED or JPresKnown.StaticKChoked is set. In that case
                ' Stagnation = 1 compares pipe end-2 static pressure with the junction's static
                ' pressure, and any other value returns the flag 3 value.
                PipeIndex = .PipeIndex(1)
                If .PipeIndexSigned(1) > 0 AndAlso (PipeObj(PipeIndex).ChokeStatus <> ChokeParams.UNCHOKED Or .JPresKnown.StaticKChoked) Then
                    ' Only need to do anything if the fan is at the entrance and if the prior pipe is choked or if the exit static pressure loss is specified = choked
                    If .JPresKnown.Stagnation = 1 Then
                        MaxPipe = 2
                        With PipeObj(PipeIndex)
                            StatPress1 = PStatic(PipeIndex, .OutputPressureStag(MaxPipe), .OutputMachNumber(MaxPipe), .OutputGamma(MaxPipe), .OutputRg(MaxPipe), .OutputTemperatureStag(MaxPipe), .OutputTemperatureStatic(MaxPipe))
                        End With
                        StatPress2 = .OutputPressureStatic
                        DPStatic = CType((StatPress1 - StatPress2), Single)
                    Else
                        Dim ExitNum As Int32 = 3
                        Dim ForCombining As Boolean = False
                        DPStatic = CType(GetSpecialOutputFlags(ExitNum, ForCombining), Single)
                    End If
                Else
                    DPStatic = 0
                End If
            ElseIf .JctType = eJctType.typCombining And .NumberOfPipes = 2 Then
                ' For a combining junction, the positive-signed leg becomes the first pressure and
                ' the negative-signed one the second; when both signs match, leg 1 is taken first.
                ' FindPipeEndpoint chooses, from each pipe and this junction, which end's values
                ' are read, instead of the fixed ends used above.
                If (.PipeIndexSigned(1) > 0) And (.PipeIndexSigned(2) < 0) Then
                    PipeIndex1 = .PipeIndex(1)
                    PipeIndex = .PipeIndex(2)
                ElseIf (.PipeIndexSigned(1) < 0) And (.PipeIndexSigned(2) > 0) Then
                    PipeIndex1 = .PipeIndex(2)
                    PipeIndex = .PipeIndex(1)
                Else
                    PipeIndex1 = .PipeIndex(1)
                    PipeIndex = .PipeIndex(2)
                End If
                If PipeIndex1 > 0 Then
                    MaxPipe = FindPipeEndpoint(PipeIndex1, JctIndex)
                    With PipeObj(PipeIndex1)
                        StatPress1 = PStatic(PipeIndex1, .OutputPressureStag(MaxPipe), .OutputMachNumber(MaxPipe), .OutputGamma(MaxPipe), .OutputRg(MaxPipe), .OutputTemperatureStag(MaxPipe), .OutputTemperatureStatic(MaxPipe))
                    End With
                End If
                If PipeIndex > 0 Then
                    MaxPipe = FindPipeEndpoint(PipeIndex, JctIndex)
                    With PipeObj(PipeIndex)
                        StatPress2 = PStatic(PipeIndex, .OutputPressureStag(MaxPipe), .OutputMachNumber(MaxPipe), .OutputGamma(MaxPipe), .OutputRg(MaxPipe), .OutputTemperatureStag(MaxPipe), .OutputTemperatureStatic(MaxPipe))
                    End With
                End If
                DPStatic = CType((StatPress1 - StatPress2), Single)
            ElseIf .JctType = eJctType.typEnvironment Then
                ' For an environment junction with equation number 0, the inlet-side pressure is
                ' compared with the value GetSpecialOutputFlags returns for flag 0 in combining
                ' mode. Only above it is the result the inlet pressure less P_Exit; otherwise the
                ' flag 3 value is returned, as it is for any nonzero equation number.
                If .JctEqnNumber = 0 Then
                    StatPress1 = InOutJctPress(JctIndex, EndPts.InletEndPt)
                    Dim FlagNum As Int32 = 0
                    Dim FlagCombining As Boolean = True
                    If StatPress1 > GetSpecialOutputFlags(FlagNum, FlagCombining) Then
                        'Output from the inlet side to the orifice junction
                        DPStatic = CType((StatPress1 - P_Exit(JctIndex)), Single)
                    Else
                        Dim ExitNum As Int32 = 3
                        Dim ForCombining As Boolean = False
                        DPStatic = CType(GetSpecialOutputFlags(ExitNum, ForCombining), Single)
                    End If
                Else
                    'Pressure is specified in pipe ahead of this junction, so this output is not available
                    Dim ExitNum As Int32 = 3
                    Dim ForCombining As Boolean = False
                    DPStatic = CType(GetSpecialOutputFlags(ExitNum, ForCombining), Single)
                End If
            Else
                ' allZeros is True exactly when AllZeroK returns False, and that case returns the
                ' flag 3 value; otherwise the result is DPZeroFlow, which is 0.
                Dim allZeros As Boolean = Not AllZeroK(JctIndex)
                If allZeros Then
                    Dim ExitNum As Int32 = 3
                    Dim ForCombining As Boolean = False
                    DPStatic = CType(GetSpecialOutputFlags(ExitNum, ForCombining), Single)
                Else
                    DPStatic = DPZeroFlow
                End If
            End If
        End With
        Return DPStatic
    End Function

    ''' <summary>
    ''' Copies the module's LocalIterationMode and AutoDetectLocal into the two ByRef arguments and
    ''' changes nothing else.
    ''' </summary>
    Friend Sub GetLocalIterationVars(ByRef ControlMode As Integer, ByRef AutoDetect As Integer)
        'This sub is used in greendialog to show the current local iteration settings

        ControlMode = LocalIterationMode
        AutoDetect = AutoDetectLocal
    End Sub

    ''' <summary>
    ''' Backs out a loss coefficient from the junction's CdA. The upstream stagnation state and the
    ''' mass flow give a Mach number, the static pressure at that Mach gives the drop from
    ''' stagnation, and the drop is turned into K with the static density and solver area of
    ''' PipeIndexForArea. A CdA of exactly 0 returns DefaultK, 0, without reading pipe data.
    ''' </summary>
    Private Function FindKFactorOrifice(ByRef JctIndex As Integer, ByRef mdot As Double, ByRef PipeIndexForArea As Integer) As Double
        'This calculates a K-Factor using the outlet conditions from the previous pipe (for 2-leg junctions)

        Const DefaultK As Double = 0

        Dim To_2 As Double
        Dim Po_2 As Double
        Dim minPipe As Int32
        Dim M2 As Double
        Dim gamma2 As Double
        Dim Z As Double
        Dim Rg As Double
        Dim Ps As Double
        Dim Tstatic As Double
        Dim CdAj As Single
        Dim DeltaP As Double
        Dim kFactor As Double

        CdAj = JctConstant(JctIndex, JctConstantEnum.CDAJct)
        If CdAj = 0 Then
            kFactor = DefaultK
        Else
            ' The gas constant comes from end 1 of PipeIndexForArea, while pressure, temperature,
            ' gamma and Z come from end 2 of the first open upstream pipe, so two different pipes
            ' may be read.
            Rg = PipeObj(PipeIndexForArea).OutputRg(1)
            ' Get inlet conditions
            ' Get fluid properties from leg 2 (numbering from arrows)
            minPipe = JctObj(JctIndex).GetFirstOpenUpstreamPipeIndex(False)
            With PipeObj(minPipe)
                Po_2 = .OutputPressureStag(2)
                To_2 = .OutputTemperatureStag(2)
                gamma2 = .OutputGamma(2)
                Z = .OutputZ(2)
            End With
            ' F_Trans combines stagnation pressure, temperature, flow and CdA into one parameter,
            ' and M_Trans maps that parameter, with Z, gamma and Rg, to the Mach number used for
            ' the static pressure below.
            M2 = M_Trans(F_Trans(Po_2, To_2, mdot, CdAj), Z, gamma2, Rg)
            'Pressure without concern about CvKv or orifice plates - go for a static pressure
            Ps = PStatic(PipeIndexForArea, Po_2, M2, gamma2, Rg, To_2, Tstatic)
            With JctObj(JctIndex)
                ' For an environment junction on equation 0 with CdASolver not positive, Ps is
                ' held at P_Exit when M2 exceeds 0.995 and the computed static pressure is still
                ' above P_Exit. This caps DeltaP at Po_2 minus P_Exit.
                If (.JctType = eJctType.typEnvironment And .JctEqnNumber = 0) AndAlso (.CdASolver(False) <= 0 And M2 > 0.995 And Ps > P_Exit(JctIndex)) Then
                    Ps = P_Exit(JctIndex)
                End If
            End With
            DeltaP = Po_2 - Ps

            ' Every branch computes 2·DeltaP·rho·A²/mdot², divided by the same fixed constant. The
            ' branches differ only in the third argument to DensityStaticInPipe, which is -1.0E+20
            ' for environment or relief junctions with more than one open leg and mdot otherwise.
            ' For example, DeltaP 10, rho 1, A 0.1 and mdot 1 give 0.2 before that division. An
            ' mdot of 0 makes the Double division give an infinite or NaN K rather than raise an
            ' error.
            Select Case JctObj(JctIndex).JctType
                Case eJctType.typEnvironment, eJctType.typReliefValve
                    If JctObj(JctIndex).NumOpenLegsAtJct > 1 Then
                        kFactor = 2 * DeltaP / 0.0002158399718807119 * DensityStaticInPipe(PipeIndexForArea, 2, -1.0E+20) * System.Math.Pow(PipeObj(PipeIndexForArea).Area(diaChangeEnum.diaSolver), 2) / System.Math.Pow(mdot, 2)
                    Else
                        kFactor = 2 * DeltaP / 0.0002158399718807119 * DensityStaticInPipe(PipeIndexForArea, 2, mdot) * System.Math.Pow(PipeObj(PipeIndexForArea).Area(diaChangeEnum.diaSolver), 2) / System.Math.Pow(mdot, 2)
                    End If
                Case Else
                    kFactor = 2 * DeltaP / 0.0002158399718807119 * DensityStaticInPipe(PipeIndexForArea, 2, mdot) * System.Math.Pow(PipeObj(PipeIndexForArea).Area(diaChangeEnum.diaSolver), 2) / System.Math.Pow(mdot, 2)
            End Select
        End If

        Return kFactor
    End Function

    ''' <summary>
    ''' Scans junctions in row order and, for each compressor junction, may add warnings to the
    ''' output form's general list. These cover a fixed-flow pump whose DP_Jct is positive outside
    ''' KFactorKAddedBalance mode, a data-type pump whose leg flow exceeds runout or is negative,
    ''' and an efficiency above 100 percent.
    ''' </summary>
    Friend Sub ChkPumpCavit()
        'This sub checks the fixed flow pumps and any constant efficiency pump to insure their efficiency is less than 100%
        Dim TestString As String = GetDPUnits()
        Dim Pwr As Double, j As Integer
        Dim Eff As Single
        Dim JctIndex As Integer, Pump As CJctPump
        Dim PipeIndex As Integer
        Dim LegIndex As Integer
        Const RowStart As Integer = 1
        ' j is a row number: JctIndexFromRow maps it to the index used by JctObj, while the first
        ' three messages read their tag from JctTagArray by row.
        For j = RowStart To MaxJctIndex
            If JctObj(JctIndexFromRow(j)).JctType = eJctType.typCompressorJct Then
                JctIndex = JctIndexFromRow(j)
                Pump = JctObj(JctIndex).JPump
                ' (-DP_Jct) < 0 holds exactly when DP_Jct is positive.
                If Pump.IsFixedFlowPump And (-DP_Jct(JctIndex)) < 0 And JctObj(JctIndex).SolutionStatus <> eSolveMode.KFactorKAddedBalance Then
                    FORMOutput.WarningLevel = 3
                    FORMOutput.LST_GeneralWarnings.Items.Add("***" & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "WARNING") & "*** " & LanguageObj.GetLangString(LangGroupEnum.langgroupPUMP_INFO, "Junction xxxx Compressor/Fan Added Negative Pressure", CStr(JctTagArray(j))))
                End If
                ' Check to see if a fan or pump has negative flow
                If Pump.CurrentConfig > 0 And Pump.PumpType = PumpTypeEnum.Data Then
                    ' Pwr first holds the runout flow from GetRunoutFlow and is compared with the
                    ' leg's flow. The leg is found from the absolute value of the first pipe's
                    ' PipeInWhichLeg, so the sign there is ignored.
                    Pwr = GetRunoutFlow(JctIndex, -1001)
                    PipeIndex = JctObj(JctIndex).PipeIndex(1)
                    LegIndex = System.Math.Abs(PipeObj(PipeIndex).PipeInWhichLeg)
                    With Pump.PumpConfig(Pump.CurrentConfig)
                        If UnitsExist(.RunoutFlowUnits) Then
                            If SolverLegObj(LegIndex).FlowLeg > Pwr Then
                                FORMOutput.WarningLevel = 3
                                ' For the message only, Pwr is recomputed as the configured
                                ' RunoutFlow times the pump speed, so it is shown in
                                ' RunoutFlowUnits.
                                Pwr = .RunoutFlow * GetPumpSpeed(JctIndex, False)
                                FORMOutput.LST_GeneralWarnings.Items.Add("***" & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "WARNING") & "*** " & LanguageObj.GetLangString(LangGroupEnum.langgroupPUMP_INFO, "Junction xxxx Exceeded Runout Flow Rate of yyyy", CStr(JctTagArray(j)), FormattedNumber(Pwr, Pwr, Pwr, OutputData.Digits) & " " & .RunoutFlowUnits, ""))
                            End If
                        End If
                    End With
                    With Pump.PumpConfig(Pump.CurrentConfig)
                        ' Reverse flow in the leg is the only case here that sets WarningLevel to
                        ' 4.
                        If SolverLegObj(LegIndex).FlowLeg < 0 Then
                            FORMOutput.WarningLevel = 4
                            FORMOutput.LST_GeneralWarnings.Items.Add("***" & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "CRITICAL WARNING") & "*** " & LanguageObj.GetLangString(LangGroupEnum.langgroupPUMP_INFO, "Junction xxxx Had Reverse Flow - Compressor/Fan Pressure Rise Could Not Be Predicted", CStr(JctTagArray(j))))
                        End If
                    End With
                End If
                If Pump.PumpType = PumpTypeEnum.Data Then
                    Dim Q(1) As Double
                    Dim JIndex(1) As Int32
                    JIndex(1) = JctIndex
                    ' Only the steady case fills Q(1). GetPumpSumOutputVars receives a one-element
                    ' index array holding this junction, so Q(1) is its efficiency as a fraction.
                    Select Case MDI_Form.AnalysisType
                        Case analysisTypeEnum.analysisTypeSteady
                            GetPumpSumOutputVars(1, JIndex, Q, pumpsumOutputEnum.pumpsumPumpEff, "", 0, False)
                            Eff = CType(Q(1), Single)
                        Case analysisTypeEnum.analysisTypeTransientXTS
                    End Select
                    Eff = Eff * 100
                    Dim FlagNum As Int32 = 0
                    Dim FlagCombining As Boolean = True
                    ' Efficiency is now a percentage: a Q(1) of 1.05 gives 105, which warns only
                    ' if it also exceeds the value GetSpecialOutputFlags returns for flag 0 in
                    ' combining mode.
                    If Eff > 100 And Eff > GetSpecialOutputFlags(FlagNum, FlagCombining) Then
                        My.Forms.OutputForm.WarningLevel = 3
                        Dim tempstr As String = "***" & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "WARNING") & "*** " & LanguageObj.GetLangString(LangGroupEnum.langgroupPUMP_INFO, "Junction xxxx Compressor/Fan has an efficiency of yyyy", JctObj(JctIndex).NumberAndName(False), FormattedNumber(Eff, Eff, Eff, OutputData.Digits)) _
                        & "%." & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupPUMP_INFO, "This is over 100%. This may be due to a density sufficiently greater than the basis of the power input data or an error in the power input data. This affects only the output values for efficiency and power.")
                        FORMOutput.LST_GeneralWarnings.Items.Add(tempstr)
                    End If
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Stops at the first leg flagged SET_FLOW_EXCEEDS_CHOKED_FLOW. With no solver legs, the loop
    ''' body never runs and the result stays True.
    ''' </summary>
    Friend Function ChokeStatusOK() As Boolean
        'Returns False when any leg has a set flow that exceeds its choked flow
        ChokeStatusOK = True
        Dim LegIndex As Integer

        For LegIndex = 1 To NumSolverLegObjs
            If SolverLegObj(LegIndex).ChokeStatus = ChokeParams.SET_FLOW_EXCEEDS_CHOKED_FLOW Then
                ChokeStatusOK = False
                Exit For
            End If
        Next
    End Function

    ''' <summary>
    ''' Returns the flow area that would carry abs(mdot) at Mach 1. Static pressure and temperature
    ''' at Mach 1 come from the stagnation state, and Z is re-evaluated at that static state. The
    ''' area is then mdot·sqrt(To_1)/Po_1 divided by MachFunction at Mach 1, so reverse flow gives
    ''' the same area as forward flow.
    ''' </summary>
    Private Function SonicArea(ByVal PipeIndex As Integer, ByVal mdot As Double, ByVal To_1 As Double, ByVal Po_1 As Double, ByVal Z1 As Double, ByVal gamma1 As Double, ByVal Rg As Double) As Double
        'This computes the area at which the flow may go sonic.

        mdot = Abs(mdot)
        Dim LegIndex As Int32 = -1 'This gets a static (not STMCALC) result
        Dim MachIndex As Double = 1
        Dim GammaIndex As Double = gamma1
        Dim RgIndex As Double = Rg
        Dim DontNeed As Double
        ' PStatic gets -1 in place of a pipe index and one throwaway variable for both temperature
        ' arguments, while TStatic below does use PipeIndex.
        Dim Ps_math As Double = PStatic(LegIndex, Po_1, MachIndex, GammaIndex, RgIndex, DontNeed, DontNeed)
        Dim Ts_math As Double = TStatic(PipeIndex, To_1, Ps_math, 1, gamma1, Rg)
        Dim Zstat_math As Double = Z_Fluid(1, Ps_math, Ts_math, Z1, False)
        ' No term besides the first depends on mdot, so doubling mdot at the same stagnation state
        ' doubles the area.
        SonicArea = mdot * Sqrt(To_1) / Po_1 / MachFunction(1, gamma1, Zstat_math, Rg)
    End Function


    ''' <summary>
    ''' Returns the choked mass flow through a valve-type junction from its Cv (or Kv converted to
    ''' Cv), XT and FP, evaluated at the inlet static state; -1 means no Cv or Kv loss applies.
    ''' Valve, check valve and relief valve read their loss value times its multiplier. A control
    ''' valve qualifies only when fully open or on linear open-loss data, and then uses its
    ''' full-open Cv and XT.
    ''' </summary>
    Private Function SonicFlowWithCvKv(ByVal jct As Int32, ByVal Pipe As Int32, ByVal To1 As Double, ByVal Po1 As Double, ByVal GAMMA As Double, ByVal Z1 As Double, ByVal Rg As Double, ByVal M1 As Double) As Double
        'Unlike other choking, this function calculates a choke flow for every change type that has a CdA, CvKv is specified in.
        Dim CvKv As Single
        Dim flag As Boolean = False
        Dim XT As Single
        Dim FP As Single
        Dim Ps_math As Double
        Dim Ts_math As Double
        Dim GammaFlowFunction As Single
        Dim rho_math As Double

        SonicFlowWithCvKv = -1     'No need to calculate choke flow - no restriction.
        flag = False
        With JctObj(jct)
            If .JctType = eJctType.typValveJct Then
                With .JValve
                    ' LossType 0 takes the loss value as Cv, and LossType 7 takes it as Kv and
                    ' converts it with Kv_To_Cv. Any other type leaves flag False and the result
                    ' -1.
                    If .LossType = 0 Then
                        flag = True
                        CvKv = .LossValue(diaChangeEnum.diaSolver) * .LossMultiplierValue
                        XT = .XT(diaChangeEnum.diaSolver)
                        FP = .FP
                        ' Whenever FP is not exactly 1, the stored XtpSolver replaces XT; the same
                        ' swap recurs in every branch below.
                        If FP <> 1 Then
                            XT = .XtpSolver
                        End If
                    ElseIf .LossType = 7 Then
                        flag = True
                        Dim Kv As Single = .LossValue(diaChangeEnum.diaSolver) * .LossMultiplierValue
                        CvKv = Kv_To_Cv(Kv)
                        XT = .XT(diaChangeEnum.diaSolver)
                        FP = .FP
                        If FP <> 1 Then
                            XT = .XtpSolver
                        End If
                    End If
                End With
            ElseIf .JctType = eJctType.typCheckValve Then
                With .JCheckValve
                    If .LossType = 0 Then
                        flag = True
                        CvKv = .LossValue(diaChangeEnum.diaSolver) * .LossMultiplierValue
                        XT = .XtSolver
                        FP = .FP
                        If FP <> 1 Then
                            XT = .XtpSolver
                        End If
                    ElseIf .LossType = 7 Then
                        flag = True
                        Dim Kv As Single = .LossValue(diaChangeEnum.diaSolver) * .LossMultiplierValue
                        CvKv = Kv_To_Cv(Kv)
                        XT = .XtSolver
                        FP = .FP
                        If FP <> 1 Then
                            XT = .XtpSolver
                        End If
                    End If
                End With
                'Control Valves
            ElseIf .JctType = eJctType.typControlValve Then
                With .JControlValve
                    If .LossType = 0 And (JctObj(jct).ModelStatus = eModelStatus.FullyOpen Or JctObj(jct).ModelStatus = eModelStatus.LinearDataOpenLoss) Then
                        flag = True
                        CvKv = .FullOpenLoss
                        XT = .FullOpenXt
                        FP = .FP
                        If FP <> 1 Then
                            XT = .XtpSolver
                        End If
                    ElseIf .LossType = 7 And (JctObj(jct).ModelStatus = eModelStatus.FullyOpen Or JctObj(jct).ModelStatus = eModelStatus.LinearDataOpenLoss) Then
                        flag = True
                        Dim Kv As Single = .FullOpenLoss
                        CvKv = Kv_To_Cv(Kv)
                        XT = .FullOpenXt
                        FP = .FP
                        If FP <> 1 Then
                            XT = .XtpSolver
                        End If
                    End If
                End With
            ElseIf .JctType = eJctType.typReliefValve Then
                With .JReliefValve
                    If .LossType = 0 Then
                        flag = True
                        CvKv = .LossValue(diaChangeEnum.diaSolver) * .LossMultiplierValue
                        XT = .XtSolver
                        FP = .FP
                        If FP <> 1 Then
                            XT = .XtpSolver
                        End If
                    ElseIf .LossType = 7 Then
                        flag = True
                        Dim Kv As Single = .LossValue(diaChangeEnum.diaSolver) * .LossMultiplierValue
                        CvKv = Kv_To_Cv(Kv)
                        XT = .XtSolver
                        FP = .FP
                        If FP <> 1 Then
                            XT = .XtpSolver
                        End If
                        'Regulators, Rupture+Gasket, Conventional+Balanced PRVs
                    ElseIf .LossType = 5 Or .LossType = 8 Then
                        ' LossType 5 or 8 derives Cv from the valve state rather than a stored
                        ' loss. SpecialCondition 2 uses MaxCv times the multiplier; otherwise the
                        ' balanced or unbalanced Cv routine works from the inlet static pressure.
                        flag = True

                        If JctObj(jct).SpecialCondition = 2 Then
                            CvKv = .MaxCv * .LossMultiplierValue  'XT ignored at this point
                        Else
                            GetPandTStatic(Pipe, Po1, To1, M1, GAMMA, Rg, Ps_math, Ts_math)
                            If .Balanced Then
                                Dim CVold As Double = CvKv
                                Dim dPold As Double = 0
                                Dim ps_old As Double = 0
                                Get_Cv_BalancedReliefValve(jct, Ps_math, CVold, dPold, ps_old)
                                CvKv = CType(CVold, Single)
                            Else
                                ' The unbalanced routine gets P_Exit as its starting pressure, and
                                ' its updated value is written back, so this call changes P_Exit
                                ' for the junction.
                                Dim ps_old As Double = P_Exit(jct)
                                Dim CVold As Double = CvKv
                                Dim dPold As Double = 0
                                Dim dPnew As Double = 0
                                Get_Cv_UnBalancedReliefValve(jct, Ps_math, ps_old, CVold, dPold, dPnew, False)
                                CvKv = CType(CVold, Single)
                                P_Exit(jct) = CType(ps_old, Single)
                            End If
                        End If
                        FP = .FP
                        Dim XTHold As Double = XT
                        Dim CV_old As Double = CvKv
                        Dim qvap_old As Double = 0
                        Dim gpm_old As Double = 0
                        ' Get_Xt_From_Cv returns XT for the chosen Cv and may adjust the Cv as
                        ' well. Both values are then stored on the relief valve as VariableCvValue
                        ' and VariableXtValue.
                        Get_Xt_From_Cv(jct, CV_old, XTHold, qvap_old, gpm_old)

                        XT = CType(XTHold, Single)
                        CvKv = CType(CV_old, Single)

                        If FP <> 1 Then
                            XT = .XtpSolver
                        End If
                        .VariableCvValue = CvKv
                        .VariableXtValue = XT
                    End If
                End With
            End If

            If flag Then
                Dim C23a As Single = 63.3
                ' The gamma term is scaled to 1.4, so gamma 1.4 gives 1.0 and gamma 1.3 gives
                ' about 0.929.
                GammaFlowFunction = CType(GAMMA / 1.4, Single)
                GetPandTStatic(Pipe, Po1, To1, M1, GAMMA, Rg, Ps_math, Ts_math)
                rho_math = rho(Pipe, Ps_math, Ts_math, Rg, Z1)

                ' If SolverError reads STMCALC_ERROR after the density call, the function leaves
                ' with the -1 set at the start.
                If SolverError = SolverErrorEnum.STMCALC_ERROR Then Exit Function
                ' Flow rises linearly with Cv and FP and with the square root of XT·Ps·rho, so
                ' quadrupling Ps at fixed density doubles it. The whole product is divided by 3600
                ' before return.
                SonicFlowWithCvKv = (CvKv * 0.667 * C23a * FP * System.Math.Pow((GammaFlowFunction * XT * Ps_math * rho_math), 0.5)) / 3600
            End If
        End With

    End Function


End Module
