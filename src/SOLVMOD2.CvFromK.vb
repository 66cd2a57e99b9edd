' Derives a valve flow coefficient (Cv) for a junction from the solved pipe state. It also writes
' three system-wide summaries into the output form's lists: total heat added, local-iteration
' warnings and overall pressure change. Cv_From_K_Arrow first returns any coefficient that the
' junction's own valve data fixes, converting Kv through Kv_To_Cv. Otherwise it back-calculates Cv
' from the solved flow, the upstream static pressure and the downstream pressure, using an
' expansion-factor sizing equation. The display routines read solved PipeObj and JctObj values and
' append text lines to FORMOutput lists.
Option Strict Off
Option Explicit On

Imports System.Math

Partial Module SOLVMOD2

    ''' <summary>
    ''' Returns Cv for junction JctIndex. CvIsEstimated is set to False when the value comes from
    ''' valve input or relief-valve logic, and to True when it is back-calculated from the flow or
    ''' when an error is trapped. A positive Xt1 supplies the terminal pressure-drop ratio; the
    ''' default -1 makes the function derive it from the critical pressure.
    ''' </summary>
    Friend Function Cv_From_K_Arrow(ByRef JctIndex As Integer, Optional ByRef Xt1 As Single = -1, Optional ByRef CvIsEstimated As Boolean = True) As Single

        ' Fixed coefficient used in both sizing formulas below; the choked formula also multiplies
        ' it by 0.667.
        Dim Kt As Double = 63.3

        Dim OutputPipeIndex As Integer
        Dim OutputPipeEndpoint As Integer
        Dim InputPipeIndex As Integer
        Dim InputPipeEndpoint As Integer
        Dim x_t_1 As Double
        Dim x_t As Double
        Dim FlowCoeff As Double
        Dim ExpansionFactor As Double
        Dim AreaRatio As Double
        Dim Density_2 As Double
        Dim P1 As Double
        Dim PCritical As Double
        Dim P2 As Double
        Dim specialindex As Integer
        Dim tempValveDiameter As Single

        On Error GoTo InvalidCalculation

        ' Default orientation: pipe 1 is taken as upstream and meets the junction at its endpoint
        ' 2. The flow-direction block further down may swap this.
        OutputPipeIndex = JctObj(JctIndex).PipeIndex(1)
        OutputPipeEndpoint = 2

        With JctObj(JctIndex)
            If .JctType = GlobalMod.JunctionTypeEnum.jcttypeVALVE Then
                ' When CvKvFromTable is 0, Cv is the solver-diameter loss value times the loss
                ' multiplier; otherwise it is looked up in the control-valve table. Kv entries go
                ' through Kv_To_Cv, and tempValveDiameter only holds the Kv on the way.
                If .JValve.LossType = GlobalMod.ValveLossTypeEum.LtypeTableKV_Cv Then
                    If .JValve.CvKvFromTable = 0 Then
                        Cv_From_K_Arrow = .JValve.LossValue(GlobalMod.diaChangeEnum.diaSolver) * .JValve.LossMultiplierValue
                        CvIsEstimated = False
                        Exit Function
                    Else
                        Cv_From_K_Arrow = Cv_or_Kv_From_ControlValveTable(JctIndex)
                        CvIsEstimated = False
                        Exit Function
                    End If
                ElseIf .JValve.LossType = GlobalMod.ValveLossTypeEum.LtypeKvFactor Then
                    If .JValve.CvKvFromTable = 0 Then
                        tempValveDiameter = .JValve.LossValue(GlobalMod.diaChangeEnum.diaSolver) * .JValve.LossMultiplierValue
                        Cv_From_K_Arrow = Kv_To_Cv(tempValveDiameter)
                        CvIsEstimated = False
                        Exit Function
                    Else
                        tempValveDiameter = Cv_or_Kv_From_ControlValveTable(JctIndex)
                        Cv_From_K_Arrow = Kv_To_Cv(tempValveDiameter)
                        CvIsEstimated = False
                        Exit Function
                    End If
                End If
            ' Check valves and relief valves scale LossValue by LossMultiplierValue in the same
            ' way, but they have no table option.
            ElseIf .JctType = GlobalMod.JunctionTypeEnum.jcttypeCHECKVALVE Then
                If .JCheckValve.LossType = GlobalMod.ValveLossTypeEum.LtypeTableKV_Cv Then
                    Cv_From_K_Arrow = .JCheckValve.LossValue(GlobalMod.diaChangeEnum.diaSolver) * .JCheckValve.LossMultiplierValue
                    CvIsEstimated = False
                    Exit Function
                ElseIf .JCheckValve.LossType = GlobalMod.ValveLossTypeEum.LtypeKvFactor Then
                    tempValveDiameter = .JCheckValve.LossValue(GlobalMod.diaChangeEnum.diaSolver) * .JCheckValve.LossMultiplierValue
                    Cv_From_K_Arrow = Kv_To_Cv(tempValveDiameter)
                    CvIsEstimated = False
                    Exit Function
                End If
            ElseIf .JctType = GlobalMod.JunctionTypeEnum.jcttypeRELIEF_VALVE Then
                If .JReliefValve.LossType = GlobalMod.ValveLossTypeEum.LtypeTableKV_Cv Then
                    Cv_From_K_Arrow = .JReliefValve.LossValue(GlobalMod.diaChangeEnum.diaSolver) * .JReliefValve.LossMultiplierValue
                    CvIsEstimated = False
                    Exit Function
                ElseIf .JReliefValve.LossType = GlobalMod.ValveLossTypeEum.LtypeKvFactor Then
                    tempValveDiameter = .JReliefValve.LossValue(GlobalMod.diaChangeEnum.diaSolver) * .JReliefValve.LossMultiplierValue
                    Cv_From_K_Arrow = Kv_To_Cv(tempValveDiameter)
                    CvIsEstimated = False
                    Exit Function
                ElseIf .JReliefValve.LossType = GlobalMod.ValveLossTypeEum.LtypeReliefVentSilencer_SpringOpen Or .JReliefValve.LossType = GlobalMod.ValveLossTypeEum.LtypeReliefVentSilencer_RuptureDisk Then
                    ' Balanced relief valves act on the upstream static pressure alone, while
                    ' unbalanced ones act on the difference from the downstream side.
                    If .JReliefValve.Balanced = True Then
                        OutputPipeIndex = JctObj(JctIndex).PipeIndex(1)
                        ' Unlike the default orientation, the endpoint where pipe 1 meets the
                        ' junction is looked up here, so P1 is read at the end that touches the
                        ' valve.
                        OutputPipeEndpoint = FindPipeEndpoint(OutputPipeIndex, JctIndex)

                        With PipeObj(OutputPipeIndex)
                            P1 = PStatic(OutputPipeIndex, .OutputPressureStag(OutputPipeEndpoint), .OutputMachNumber(OutputPipeEndpoint), .OutputGamma(OutputPipeEndpoint), .OutputRg(OutputPipeEndpoint), .OutputTemperatureStag(OutputPipeEndpoint), .OutputTemperatureStatic(OutputPipeEndpoint), -1)
                        End With

                        ' There are three bands. Above PrOverpressure, or with the JctCal_Closed
                        ' special condition, the result is MaxCv. Below PrBlowdown, or in the
                        ' closed junction state, the special zero-flow flag is returned. In
                        ' between, Get_Cv_BalancedReliefValve, which is handed the return
                        ' variable, supplies the Cv.
                        If P1 > .JReliefValve.PrOverpressure Or .SpecialCondition = GlobalMod.JunctionSpecialConditionEnum.JctCal_Closed Then
                            Cv_From_K_Arrow = .JReliefValve.MaxCv
                            CvIsEstimated = False
                            Exit Function
                        ElseIf P1 < .JReliefValve.PrBlowdown Or .GetJctState = GlobalMod.jctstatusEnum.jctstatusClosed Then
                            specialindex = GlobalMod.SpecialOutputIndexEnum.SpecZeroFlowCondition 'indicate special closed condition
                            Cv_From_K_Arrow = GetSpecialOutputFlags(specialindex, False)
                            CvIsEstimated = False
                            Exit Function
                        Else
                            Get_Cv_BalancedReliefValve(JctIndex, P1, Cv_From_K_Arrow, 0, 0)
                            CvIsEstimated = False
                            Exit Function
                        End If
                    Else
                        OutputPipeIndex = JctObj(JctIndex).PipeIndex(1)
                        OutputPipeEndpoint = FindPipeEndpoint(OutputPipeIndex, JctIndex)

                        With PipeObj(OutputPipeIndex)
                            P1 = PStatic(OutputPipeIndex, .OutputPressureStag(OutputPipeEndpoint), .OutputMachNumber(OutputPipeEndpoint), .OutputGamma(OutputPipeEndpoint), .OutputRg(OutputPipeEndpoint), .OutputTemperatureStag(OutputPipeEndpoint), .OutputTemperatureStatic(OutputPipeEndpoint), -1)
                        End With

                        ' Get outlet side pressure
                        InputPipeIndex = JctObj(JctIndex).PipeIndex(2)
                        InputPipeEndpoint = FindPipeEndpoint(InputPipeIndex, JctIndex)
                        ' Back-pressure relief types take the downstream pressure from P_Exit
                        ' instead of from the static pressure in pipe 2.
                        If .JReliefValve.ValveType = GlobalMod.jctvalvetypeEnum.RELIEF_DIRECT_BACKPRESS_INPUT Or .JReliefValve.ValveType = GlobalMod.jctvalvetypeEnum.RELIEF_DIRECT_BACKPRESS_SOLVER Then
                            P2 = P_Exit(JctIndex)
                        Else
                            With PipeObj(InputPipeIndex)
                                P2 = PStatic(InputPipeIndex, .OutputPressureStag(InputPipeEndpoint), .OutputMachNumber(InputPipeEndpoint), .OutputGamma(InputPipeEndpoint), .OutputRg(InputPipeEndpoint), .OutputTemperatureStag(InputPipeEndpoint), .OutputTemperatureStatic(InputPipeEndpoint), -1)
                            End With
                        End If

                        ' Same three-band decision, applied to P1 - P2 against the differential
                        ' settings. For example, with PrOverpressureDiff 50 and PrBlowdownDiff 40,
                        ' a difference of 55 gives MaxCv, 35 gives the zero-flow flag, and 45 goes
                        ' to Get_Cv_UnBalancedReliefValve.
                        If P1 - P2 > .JReliefValve.PrOverpressureDiff Or .SpecialCondition = GlobalMod.JunctionSpecialConditionEnum.JctCal_Closed Then
                            Cv_From_K_Arrow = .JReliefValve.MaxCv
                            CvIsEstimated = False
                            Exit Function
                        ElseIf P1 - P2 < .JReliefValve.PrBlowdownDiff Or .GetJctState = GlobalMod.jctstatusEnum.jctstatusClosed Then
                            specialindex = GlobalMod.SpecialOutputIndexEnum.SpecZeroFlowCondition 'indicate special closed condition
                            Cv_From_K_Arrow = GetSpecialOutputFlags(specialindex, False)
                            CvIsEstimated = False
                            Exit Function
                        Else
                            Get_Cv_UnBalancedReliefValve(JctIndex, P1, P2, Cv_From_K_Arrow, 0, 0, False)
                            CvIsEstimated = False
                            Exit Function
                        End If
                    End If
                ElseIf .JReliefValve.LossType = GlobalMod.ValveLossTypeEum.LtypeReliefVentSilencer_RuptureDisk Then
                    'This should already be taken care of (throttling constriction)
                End If
            ElseIf .JctType = GlobalMod.JunctionTypeEnum.jcttypeCONTROL_VALVE Then
                ' Control valves return a fixed Cv only while in one of the two control-dP model
                ' statuses; in any other status they fall through to the estimate.
                If .ModelStatus = GlobalMod.JctValveModelStatusEnum.jctvalvestatusCONTROLDP Or .ModelStatus = GlobalMod.JctValveModelStatusEnum.jctvalvestatusCONTROLDP_FOR_FULLY_OPEN Then
                    If .JControlValve.LossType = GlobalMod.ValveLossTypeEum.LtypeTableKV_Cv Then
                        If .JControlValve.CvKvFromTable = 0 Then
                            ' When Cv is entered directly, the fully open loss value is returned.
                            Cv_From_K_Arrow = .JControlValve.FullOpenLoss
                            CvIsEstimated = False
                            Exit Function
                        Else
                            Cv_From_K_Arrow = Cv_or_Kv_From_ControlValveTable(JctIndex)
                        End If
                    ElseIf .JControlValve.LossType = GlobalMod.ValveLossTypeEum.LtypeKvFactor Then
                        If .JControlValve.CvKvFromTable = 0 Then
                            tempValveDiameter = .JControlValve.FullOpenLoss
                            Cv_From_K_Arrow = Kv_To_Cv(tempValveDiameter)
                            CvIsEstimated = False
                            Exit Function
                        Else
                            tempValveDiameter = Cv_or_Kv_From_ControlValveTable(JctIndex)
                            Cv_From_K_Arrow = Kv_To_Cv(tempValveDiameter)
                        End If
                    End If
                End If
            End If
        End With

        ' From here on, Cv is back-calculated from the solved flow, and every path that reaches
        ' this point flags the result as estimated.
        CvIsEstimated = True

        ' Find Inlet or Outlet Pipe
        If PipeObj(OutputPipeIndex).OutputFlowPipe = 0 Then
            specialindex = GlobalMod.SpecialOutputIndexEnum.SpecZeroFlowCondition
            Cv_From_K_Arrow = GetSpecialOutputFlags(specialindex, False)
            Exit Function
        ElseIf JctObj(JctIndex).NumberOfPipes = 2 Then
            ' Positive flow keeps pipe 1 as the upstream pipe, with pipe 2 downstream at its
            ' endpoint 1. Negative flow swaps the roles: pipe 2 becomes upstream at endpoint 1,
            ' and pipe 1 becomes downstream at endpoint 2.
            If PipeObj(OutputPipeIndex).OutputFlowPipe > 0 Then
                InputPipeIndex = JctObj(JctIndex).PipeIndex(2)
                InputPipeEndpoint = 1
            Else
                OutputPipeIndex = JctObj(JctIndex).PipeIndex(2)
                OutputPipeEndpoint = 1
                InputPipeIndex = JctObj(JctIndex).PipeIndex(1)
                InputPipeEndpoint = 2
            End If
        Else
            ' A one-pipe junction has no second pipe. An index of 0 marks the junction itself as
            ' the downstream side (positive flow) or the upstream side (negative flow).
            If PipeObj(OutputPipeIndex).OutputFlowPipe > 0 Then
                InputPipeIndex = 0
                InputPipeEndpoint = 0
            Else
                InputPipeIndex = JctObj(JctIndex).PipeIndex(1)
                InputPipeEndpoint = 2
                OutputPipeIndex = 0
                OutputPipeEndpoint = 0
            End If
        End If

        ' Check Choked
        If OutputPipeIndex > 0 Then
            ' If flow is choked at the upstream end, the function ends here without applying the
            ' sizing formula.
            With PipeObj(OutputPipeIndex)
                If IsFlowChokedAtJct(JctIndex, OutputPipeIndex, .OutputFlowPipe, .OutputTemperatureStag(OutputPipeEndpoint), .OutputPressureStag(OutputPipeEndpoint), .Area(diaChangeEnum.diaSolverReduced), .OutputGamma(OutputPipeEndpoint), .OutputZ(OutputPipeEndpoint), .OutputRg(OutputPipeEndpoint), .OutputMachNumber(OutputPipeEndpoint)) Then
                    Exit Function
                End If
            End With
        End If

        ' Compute K-Factor from Coefficient of Discharge
        If OutputPipeIndex > 0 Then
            With PipeObj(OutputPipeIndex)
                ' FlowCoeff is the flow rate times 3600, turning a per-second rate into a per-hour
                ' one. PCritical is the static pressure for the same stagnation state at Mach 1.
                ' AreaRatio is gamma divided by 1.4, so it equals 1 when gamma is 1.4.
                FlowCoeff = .OutputFlowPipe * 3600.0#
                P1 = PStatic(OutputPipeIndex, .OutputPressureStag(OutputPipeEndpoint), .OutputMachNumber(OutputPipeEndpoint), .OutputGamma(OutputPipeEndpoint), .OutputRg(OutputPipeEndpoint), .OutputTemperatureStag(OutputPipeEndpoint), .OutputTemperatureStatic(OutputPipeEndpoint), -1)
                PCritical = PStatic(OutputPipeIndex, .OutputPressureStag(OutputPipeEndpoint), 1, .OutputGamma(OutputPipeEndpoint), .OutputRg(OutputPipeEndpoint), .OutputTemperatureStag(OutputPipeEndpoint), .OutputTemperatureStatic(OutputPipeEndpoint), -1)
                AreaRatio = .OutputGamma(OutputPipeEndpoint) / 1.4
                Density_2 = DensityFromPT(OutputPipeIndex, OutputPipeEndpoint)
            End With
        Else
            ' When the junction is upstream, its stagnation pressure serves as P1. Density comes
            ' from rho, using the junction's temperature and gas constant with the downstream
            ' pipe's Z. A steam-calculation error ends the function.
            With JctObj(JctIndex)
                FlowCoeff = PipeObj(InputPipeIndex).OutputFlowPipe * 3600.0#
                P1 = .OutputPressureStag
                PCritical = PStatic(InputPipeIndex, .OutputPressureStag, 1, PipeObj(InputPipeIndex).OutputGamma(InputPipeEndpoint), PipeObj(InputPipeIndex).OutputRg(InputPipeEndpoint), PipeObj(InputPipeIndex).OutputTemperatureStag(InputPipeEndpoint), PipeObj(InputPipeIndex).OutputTemperatureStatic(InputPipeEndpoint), -1)
                AreaRatio = PipeObj(InputPipeIndex).OutputGamma(InputPipeEndpoint) / 1.4
                Density_2 = rho(InputPipeIndex, P1, .OutputTemperatureStag, .OutputRg, PipeObj(InputPipeIndex).OutputZ(InputPipeEndpoint))
                If SolverError = SolverErrorEnum.STMCALC_ERROR Then
                    Exit Function
                End If
            End With
        End If

        ' The downstream pressure comes from one of three sources. RELIEF_DIRECT_BACKPRESS_SOLVER
        ' relief valves use the solver back pressure. Other cases with a downstream pipe use the
        ' static pressure at that pipe's end. When the junction itself is downstream, its
        ' stagnation pressure is used.
        If InputPipeIndex > 0 Then
            If JctObj(JctIndex).JctType = GlobalMod.JunctionTypeEnum.jcttypeRELIEF_VALVE AndAlso JctObj(JctIndex).JReliefValve.ValveType = GlobalMod.jctvalvetypeEnum.RELIEF_DIRECT_BACKPRESS_SOLVER Then
                P2 = JctObj(JctIndex).JReliefValve.BackPressureSolver
            Else
                With PipeObj(InputPipeIndex)
                    P2 = PStatic(InputPipeIndex, .OutputPressureStag(InputPipeEndpoint), .OutputMachNumber(InputPipeEndpoint), .OutputGamma(InputPipeEndpoint), .OutputRg(InputPipeEndpoint), .OutputTemperatureStag(InputPipeEndpoint), .OutputTemperatureStatic(InputPipeEndpoint), -1)
                End With
            End If
        Else
            P2 = JctObj(JctIndex).OutputPressureStag
        End If

        ' x_t is the pressure-drop ratio and x_t_1 is its terminal value; the expansion factor
        ' falls linearly from 1 as x_t grows. Example: gamma 1.4 gives AreaRatio 1. P1 = 100 and
        ' PCritical = 52.8 give x_t_1 = 0.472. Then P2 = 80 gives x_t = 0.2 and ExpansionFactor =
        ' 1 - 0.2/1.416, about 0.859.
        x_t = Abs((P1 - P2) / P1)
        If Xt1 > 0 Then
            x_t_1 = Xt1
        Else
            x_t_1 = (P1 - PCritical) / P1 / AreaRatio
        End If

        ExpansionFactor = 1 - x_t / (3.0# * AreaRatio * x_t_1)

        ' Because x_t is an absolute value, only equal upstream and downstream pressures reach
        ' this branch, which returns 0.
        If x_t <= 0.0# Then
            Cv_From_K_Arrow = 0.0#
            CvIsEstimated = True
            Exit Function
        Else
            ' Up to the limit AreaRatio * x_t_1, the unchoked formula applies. Beyond it, x is
            ' held at the limit and the expansion factor at its limit value 1 - 1/3, about 0.667,
            ' so Cv no longer depends on P2. In the example, 0.2 is at most 0.472, so Cv =
            ' FlowCoeff / (63.3 * 0.859 * Sqrt(0.2 * 100 * Density_2)).
            If x_t <= AreaRatio * x_t_1 Then
                Cv_From_K_Arrow = FlowCoeff / (Kt * ExpansionFactor * Sqrt(x_t * P1 * Density_2))
                Exit Function
            Else
                Cv_From_K_Arrow = FlowCoeff / (0.667 * Kt * Sqrt(AreaRatio * x_t_1 * P1 * Density_2))
                Exit Function
            End If
        End If

        Exit Function

' Any trapped runtime error yields a Cv of 0, flagged as estimated.
InvalidCalculation:
        Cv_From_K_Arrow = 0.0#
        CvIsEstimated = True
        Exit Function

    End Function

    ''' <summary>
    ''' Each pipe adds its flow times the rise in stagnation enthalpy from end 1 to end 2. Reversed
    ''' flow flips both signs, so each term still counts heat added along the flow. Example: flow 2
    ''' with end enthalpies 100 and 110 adds 20 before unit conversion.
    ''' </summary>
    Friend Sub DispGenHeatTransfer()

        Dim localPreferredUnits As String = COMPDATA.ParameterData.PreferredUnits(25)
        Dim TotalSysHeat As Single = 0.0#

        For i As Integer = 1 To MaxPipeIndex
            With PipeObj(i)
                TotalSysHeat += .OutputFlowPipe * (.OutputEnthalpyStag(2) - .OutputEnthalpyStag(1))
            End With
        Next i
        ' The sum is converted to the preferred heat-rate unit (family 25), and the same unit
        ' string is shown after the number.
        TotalSysHeat = Convert_From_Btu_p_s(localPreferredUnits) * TotalSysHeat

        ' The output line is the localized label, "= ", the number formatted to the output digit
        ' setting, and then the unit text.
        FORMOutput.LST_GeneralOutput.Items.Add(LanguageObj.GetLangString(GlobalMod.LangGroupEnum.langgroupOVERALL_VALUES, "Total Heat Transferred Into System", "", "", "", "") & "= " & FormattedNumber(TotalSysHeat, TotalSysHeat, TotalSysHeat, COMPDATA.OutputData.Digits) & " " & Trim(localPreferredUnits))

    End Sub
	
    ''' <summary>
    ''' Appends a warning for each stored local iteration whose residual is too large relative to
    ''' its tolerance, and raises the output warning level to 3.
    ''' </summary>
    Friend Sub DispGenLocalIter()
        Dim i As Integer
        Dim localWarningTolerance As Single

        ' In EXE mode with error trapping on, errors while listing are skipped rather than raised.
        If EXE_Mode And ErrorTrap Then On Error Resume Next

        If NumLocalIterationStored = 0 Then
            Exit Sub
        End If

        ' The tolerance setting acts as a multiplier with a floor of 1. A setting of 0.5 becomes
        ' 1, while a setting of 3 lets a residual reach three times its stored tolerance before a
        ' warning.
        If SolutionData.ToleranceOnLocalIteration < 1 Then
            localWarningTolerance = 1.0#
        Else
            localWarningTolerance = SolutionData.ToleranceOnLocalIteration
        End If

        With FORMOutput.LST_GeneralWarnings
            For i = 1 To NumLocalIterationStored
                ' A stored tolerance below the special zero-value flag triggers the warning
                ' whatever the residual. Otherwise the test is |value| > |tolerance| * multiplier;
                ' for example, value 0.004 with tolerance 0.001 and multiplier 3 warns.
                If LocalIterationTolerance(i) < GetSpecialOutputFlags(GlobalMod.SpecialOutputIndexEnum.SpecZeroValue, True) Or Abs(LocalIterationValue(i)) > Abs(LocalIterationTolerance(i)) * localWarningTolerance Then
                    FORMOutput.WarningLevel = 3
                    .Items.Add("***" & LanguageObj.GetLangString(GlobalMod.LangGroupEnum.langgroupGENERAL, "WARNING", "", "", "", "") & "*** " & LocalIterationMsg(i))
                End If
            Next i
        End With
    End Sub
	
    ''' <summary>
    ''' Reports the overall pressure change from the inlet boundary junction to the exit boundary
    ''' junction, minus the total pressure rise attributed to compressors and flow pumps.
    ''' </summary>
    Private Sub DispGenSysDP()
        ' Summary of Delta P over entire system
        Dim TotalOtherDP As Single = 0.0#
        ' TotalHeadSourceDP and TotalOtherDP are never changed here, so they add nothing to
        ' TotalDP.
        Dim TotalHeadSourceDP As Single = 0.0#
        Dim TotalCompressorDP As Single = 0.0#
        Dim TotalDP As Single = 0.0#
        Dim InletJctIndex As Integer = 0
        Dim ExitJctIndex As Integer = 0
        Dim JctIndex As Integer
        Dim CompressorFlow As Double

        For i As Integer = 1 To MaxJctIndex
            JctIndex = JctIndexFromRow(i)

            ' Junctions with no second pipe are boundaries. Positive net inflow through pipe 1
            ' marks the inlet, negative marks the exit, and zero marks neither. If several
            ' junctions match, the last one in row order wins.
            If JctObj(JctIndex).PipeIndex(2) = 0 Then
                If NetFlowIntoJunction(JctIndex, 1) > 0 Then
                    InletJctIndex = JctIndex
                ElseIf NetFlowIntoJunction(JctIndex, 1) < 0 Then
                    ExitJctIndex = JctIndex
                End If
            End If

            ' Compressor rises are signed by the flow direction in pipe 1; flow-pump junctions
            ' instead subtract their junction dP.
            If JctObj(JctIndex).JctType = GlobalMod.JunctionTypeEnum.jcttypeCOMPRESSOR And Not JctIsFlowPump(JctIndex) Then
                CompressorFlow = PipeObj(JctObj(JctIndex).PipeIndex(1)).OutputFlowPipe
                TotalCompressorDP += CompressorDP(JctIndex, CompressorFlow, False, -1, False, False, -1) * CommonNumbers.Sign(CompressorFlow, True)
            ElseIf JctIsFlowPump(JctIndex) Then
                TotalCompressorDP -= DP_Jct(JctIndex)
            End If
        Next i

        ' Unless both an inlet and an exit junction were found, nothing is written.
        If ExitJctIndex = 0 Or InletJctIndex = 0 Then
            Exit Sub
        ElseIf (InletJctIndex > 0 And ExitJctIndex > 0) Then
            TotalDP = JctObj(ExitJctIndex).OutputPressureStag - JctObj(InletJctIndex).OutputPressureStag + TotalHeadSourceDP - TotalOtherDP
            ' The pressure difference and the compressor total are converted separately to the
            ' preferred pressure unit before the subtraction. The signed Pr1 is shown, while the
            ' formatter gets |Pr1| as its magnitude arguments.
            TotalDP = ConvertPressure(TotalDP, "", COMPDATA.ParameterData.PreferredUnits(CompdataParameterDataPreferredUnitsEnum.UNITS_PRESSURE), -1)
            Dim Pr1 As Single = TotalDP - ConvertPressure(TotalCompressorDP, "", COMPDATA.ParameterData.PreferredUnits(CompdataParameterDataPreferredUnitsEnum.UNITS_PRESSURE), -1)
            FORMOutput.LST_GeneralOutput.Items.Add(LanguageObj.GetLangString(GlobalMod.LangGroupEnum.langgroupOVERALL_VALUES, "Overall Delta Pressure", "", "", "", "") & " = " & FormattedNumber(Pr1, Abs(Pr1), Abs(Pr1), COMPDATA.OutputData.Digits) & " " & Trim(COMPDATA.ParameterData.PreferredUnits(CompdataParameterDataPreferredUnitsEnum.UNITS_PRESSURE)))
        End If

    End Sub
	
End Module
