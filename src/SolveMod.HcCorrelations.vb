' Provides solver helpers for ambient pressure, pump suction pressure and runout flow, pipe end
' junctions, temperature scale conversion and, above all, pipe heat transfer coefficients.
' hc_internal gets a Prandtl number and thermal conductivity from
' Calc_PrandtlNumber_and_ThermalCond, then a Reynolds number and friction factor, and blends
' laminar and turbulent Nusselt numbers across the ReTransLam to ReTransTurb band before dividing
' by the reduced inner diameter. hc_external returns a user coefficient or, when
' Update_h_FromCorrelation is set, runs one of three Churchill correlations and stores the result
' in the pipe's AmbientConvectionCoef for later calls. Each correlation averages surface and
' ambient temperature, gets ambient fluid properties through CalcAmbientFluidProps (which calls
' GetPAmbientAt), and computes conductivity times Nusselt number over a characteristic length. All
' state is shared through the PipeObj, JctObj, COMPDATA and SolverError globals.
Option Strict Off
Option Explicit On
Imports System.Math
Imports ArrowGlobal.PumpGlobal
Imports ArrowGlobal.PipeGlobal
Imports AFT = CodeBase.Chempak
Imports Arro = ArrowGlobal
Imports ArrowGlobal
Imports ArrowGlobal.ArrowEnums

Partial Module SolveMod

    ''' <summary>
    ''' Returns NumberOfPureFluids when either a Chempak or a REFPROP fluid is in use, and 0
    ''' otherwise.
    ''' </summary>
    Friend Function GetNumberOfPureChempakRefpropFluids() As Integer
        Dim Num As Integer = 0
        If WORKMOD.IsAChempakFluidUsed(COMPDATA.SystemData) Then
            Num = NumberOfPureFluids
        ElseIf WORKMOD.IsARefpropFluidUsed(COMPDATA.SystemData) Then
            Num = NumberOfPureFluids
        Else
            Num = 0
        End If
        Return Num
    End Function
    Private Function SubmergenceMin(ByRef MassFlowRate As Single, ByRef Density As Single, ByRef PipeID As Single) As Single
    End Function


    Friend Function GetPAmbientAt(RefLocation As PressureAmbientLocationEnum, PipeIndex As Integer, UpOrDown As Integer, ElevationFT As Single, Optional UseOutputFromScenario As Integer = 0) As Single

        Dim PAmbientPSIA As Single
        Dim Elevation As Single = 0.0!
        ' With constant ambient pressure and no scenario output requested, the system value
        ' applies at every elevation, so the location lookup is skipped.
        If COMPDATA.SystemData.AmbientPressureVariation = AmbientPressureVariationEnum.ConstantPressure AndAlso UseOutputFromScenario = 0 Then
            GetPAmbientAt = COMPDATA.SystemData.PAmbientPSIA
            Exit Function
        End If
        Select Case RefLocation
            Case PressureAmbientLocationEnum.UsePipeIndex
                ' A non-positive pipe index falls back to elevation zero. UpOrDown selects which
                ' end of the pipe supplies the elevation.
                If PipeIndex > 0 Then
                    Elevation = PipeObj(PipeIndex).PipeElevationFeet(UpOrDown)
                Else
                    Elevation = 0.0#
                End If
            Case PressureAmbientLocationEnum.UseElevation
                Elevation = ElevationFT
        End Select

        Select Case COMPDATA.SystemData.AmbientPressureVariation
            Case AmbientPressureVariationEnum.ConstantPressure
            Case AmbientPressureVariationEnum.SubZeroDensity
                ' Locations at or above zero elevation take the system ambient pressure. Only
                ' locations below zero gain hydrostatic head.
                If Elevation >= 0.0# Then
                    If UseOutputFromScenario = 0 Then
                        PAmbientPSIA = COMPDATA.SystemData.PAmbientPSIA
                    End If
                Else
                    If UseOutputFromScenario = 0 Then
                        ' Adds the head of the sub-zero fluid column: depth times density times
                        ' 32.17404 ft/s², scaled by pCon into the units of PAmbientPSIA. For
                        ' example, at -10 ft with 62.4 lbm/ft3 the product is about 20,076 before
                        ' pCon is applied.
                        PAmbientPSIA = -Elevation * COMPDATA.SystemData.AmbientPressSubZeroDenity_Lbm_p_ft3 * 32.17404 * pCon
                        PAmbientPSIA = PAmbientPSIA + COMPDATA.SystemData.PAmbientPSIA
                    End If
                End If
            Case AmbientPressureVariationEnum.UseTable
                ' The table is interpolated at the elevation whether or not UseOutputFromScenario
                ' is set.
                PAmbientPSIA = COMPDATA.SystemData.AmbientPressureTable.GetInterpolatedValueSolverUnits(Elevation, 1, True, 0, False, False, True)
        End Select
        GetPAmbientAt = PAmbientPSIA
    End Function

    ''' <summary>
    ''' When the upstream index is not positive, the two ends are swapped. UpJct then receives the
    ''' downstream index and DownJct the non-positive upstream one.
    ''' </summary>
    Friend Sub GetPipeUpDownJcts(ByRef PipeIndex As Integer, ByRef UpJct As Integer, ByRef DownJct As Integer)
        With PipeObj(PipeIndex)
            If .UpstreamJctIndex > 0 Then
                UpJct = .UpstreamJctIndex
                DownJct = .DownstreamJctIndex
            Else
                UpJct = .DownstreamJctIndex
                DownJct = .UpstreamJctIndex
            End If
        End With
    End Sub

    ''' <summary>
    ''' If the input is Rankine, type 4 returns it unchanged, type 2 gives Fahrenheit, type 1 gives
    ''' Celsius and type 3 gives Kelvin. For example, 527.67 gives 68, 20 and 293.15. Any other
    ''' TempType returns the function's default of zero.
    ''' </summary>
    Friend Function GetTemperatureForProperty(ByVal Temperature As Single, ByRef TempType As Integer) As Single
        Select Case TempType
            Case 4
                GetTemperatureForProperty = Temperature
            Case 2
                GetTemperatureForProperty = Temperature - 459.67
            Case 1
                GetTemperatureForProperty = Temperature / 1.8 - 273.15
            Case 3
                GetTemperatureForProperty = Temperature / 1.8
        End Select
    End Function
    Friend Function GetPumpSuctionPressure(ByRef jct As Integer, Optional ByRef ReturnStaticPressure As Boolean = False) As Single
        ' This side effect runs on every call. It copies the stagnation pressure at the outlet end
        ' (index 2) of the junction's first pipe into the junction, so the static option also
        ' updates the junction.
        JctObj(jct).OutputPressureStag = PipeObj(JctObj(jct).PipeIndex(1)).OutputPressureStag(2)
        If ReturnStaticPressure Then
            GetPumpSuctionPressure = PipeObj(JctObj(jct).PipeIndex(1)).OutputPressureStatic(2)
        Else
            GetPumpSuctionPressure = JctObj(jct).OutputPressureStag
        End If
    End Function

    Friend Function GetRunoutFlow(ByRef JctIndex As Integer, Optional ByRef SpeedDecimal As Single = -1001) As Single
        ' Both branches below overwrite this value before the parallel-pump scaling.
        GetRunoutFlow = 1.0E+30!
        Dim PipeIndex As Integer = JctObj(JctIndex).PipeIndex(1)
        Dim Speed As Single
        Dim RunoutFlow As Single
        Dim pm As CJctPump = JctObj(JctIndex).JPump
        ' A value below -1000, including the default of -1001, means no speed was supplied, so the
        ' pump's current speed is looked up.
        If SpeedDecimal < -1000 Then
            Speed = GetPumpSpeed(JctIndex, False)
        Else
            Speed = SpeedDecimal
        End If
        Dim pc As CPumpConfiguration = pm.PumpConfig(pm.CurrentConfig)
        If UnitsExist(pc.RunoutFlowUnits) Then
            If pc.RunoutFlowType = FlowSelectionEnum.flowSelQ Then
                ' A volumetric runout is converted to mass flow using the static density at the
                ' outlet end of the pump's first pipe.
                RunoutFlow = CSng(Speed * pc.RunoutFlow * PipeObj(PipeIndex).OutputRhoStatic(2) * Convert_To_CFS(pc.RunoutFlowUnits))
            Else
                RunoutFlow = CSng(Speed * pc.RunoutFlow * Convert_To_lbm_s(pc.RunoutFlowUnits))
            End If
            GetRunoutFlow = RunoutFlow
        Else
            ' Without runout units, the runout is estimated from the raw pump data set as the
            ' independent value at its maximum. It is then converted according to the pump's own
            ' flow type. If that type is neither volumetric nor mass, the estimate stays in raw
            ' data units.
            pc.RunoutFlowEstimated = COMPDATA.RawDataManager.Item(COMPDATA.RawDataManager.GetDataSetIndex(pc.RawDataFileName)).GetIndependentAtMaxValue(0)
            If JctObj(JctIndex).JPump.FlowType = FlowSelectionEnum.flowSelQ Then
                pc.RunoutFlowEstimated = pc.RunoutFlowEstimated * Convert_To_CFS(JctObj(JctIndex).JPump.FlowUnits) * PipeObj(JctObj(JctIndex).PipeIndex(1)).rho
            ElseIf JctObj(JctIndex).JPump.FlowType = FlowSelectionEnum.flowSelMdot Then
                pc.RunoutFlowEstimated = pc.RunoutFlowEstimated * Convert_To_lbm_s(JctObj(JctIndex).JPump.FlowUnits)
            End If
            GetRunoutFlow = Speed * pc.RunoutFlowEstimated * JctObj(JctIndex).JPump.ImpellerRatio
        End If
        ' Every path is scaled by the number of parallel pumps. For example, a speed of 1.0 and a
        ' runout of 100 lbm/s with two pumps gives 200.
        GetRunoutFlow *= JctObj(JctIndex).JPump.NumberParallelPumps
    End Function

    Public Function GetStatusFromClosedBy(ByRef ClosedByTag As String) As Integer

        'currently only used for pipe statuses.  Not valid for pump statuses
        If String.IsNullOrEmpty(ClosedByTag) Then Return 0
        Dim JctStr As String
        Dim JctTag As Integer

        JctStr = "J"

        ' IndexOf is case-sensitive, so a tag containing "J" or "P" counts as closed by a
        ' neighbor. For example, "J12" gives PipeStatusNeighbor, while a tag with neither letter,
        ' such as "j5", gives PipeStatusParent.
        JctTag = ClosedByTag.IndexOf(JctStr)
        If JctTag = -1 Then
            JctTag = ClosedByTag.IndexOf("P")
        End If

        If JctTag = -1 Then
            Return ElementStatusEnum.PipeStatusParent
        Else
            Return ElementStatusEnum.PipeStatusNeighbor
        End If
    End Function

    Private Function hc_correlation_Gnielski_DEAD(ByVal ReynoldsNumber As Single, ByVal Visc As Single, ByVal SpecHeat As Single, ByVal TCond As Single, ByVal diameter As Single, ByVal FricFactor As Single) As Single

    End Function

    Private Function Calc_PrandtlNumber_and_ThermalCond(ByRef Pipe As Integer, T_Bulk As Double, PStat As Double, MassFlow As Double, ByRef ThermalConductivity As Single) As Single
        Dim gamma As Double
        Dim Dens As Double
        Dim z As Integer
        Dim SpecHeat As Double
        Dim Viscos As Single
        Dim ThermCond As Double
        Dim SonicVel As Double
        Dim TSat As Double = 0.0
        Dim TempType As Integer 'working variables for call to AFTGetChempakPropertyPT(...) to get property envelope at declared pressure.
        Dim Re As Single
        Dim SpecHeatSingle As Single
        ' Only a Chempak database sets the saturation temperature. For other sources TSat stays 0,
        ' so the clamp below only lifts negative temperatures.
        Select Case COMPDATA.SystemData.DatabaseSource
            Case DatabaseSourceEnum.SrcChempak
                AFT.AFTSetConcentrations(NumberOfPureFluids, Pipe, COMPDATA.objtypesEnum.objtypePipe, COMPDATA.SolutionData.ConcentrationBalance)
                ' Property 1 is the saturation (bubble point) temperature.
                TSat = AFT.RENVEVIAGetChempakPropertyPT(1, PStat, 0.0, -1, z, TempType, True, 1)
        End Select
        ' Raising the bulk temperature to at least the saturation temperature keeps the property
        ' lookup at or above the bubble point for Chempak fluids.
        If T_Bulk < TSat Then T_Bulk = TSat
        T_Bulk = TemperatureLimit(T_Bulk)
        ' The Reynolds number is computed here only so it can be passed into the property routine.
        ' hc_internal computes it again with the same arguments.
        Re = Re_Arrow(Pipe, MassFlow, T_Bulk, PStat, False, False, 0.0, 0.0, 0.0, 0.0)
        Call GetProps_Cp_Gamma_Z_ASonic(Pipe, T_Bulk, PStat, Viscos, SonicVel, Dens, gamma, True, MassFlow, SpecHeat, ThermCond, Re, True, False)
        ' On a steam property error the function returns zero without assigning
        ' ThermalConductivity.
        If SolverError = SolverErrorEnum.STMCALC_ERROR Then Return 0.0!
        SpecHeatSingle = CommonNumbers.CSingle(CStr(SpecHeat), False, False)

        ThermalConductivity = CommonNumbers.CSingle(CStr(ThermCond), False, False)
        ' Prandtl number is cp·µ/k. The 3600 reconciles a per-second and a per-hour time base in
        ' the property units. For example, cp 0.24, µ 1.2e-5 and k 0.015 give
        ' 0.24·1.2e-5/0.015·3600 ≈ 0.69.
        Calc_PrandtlNumber_and_ThermalCond = Abs(SpecHeatSingle * Viscos / ThermalConductivity * 3600.0)


    End Function


    Public Function hc_internal(ByRef Pipe As Integer, MassFlow As Double, T_Bulk As Double, PStat As Double) As Single
        Dim fd As Single
        Dim NusseltLam As Single
        Dim NusseltTurb As Single
        Dim Nusselt As Single
        Dim Prandtl As Single
        Dim et As Single 'exponent on Pr # when subscript lam, for the turb part of the equation
        Dim ct As Single 'constant   when subscript lam, for the turb part of the eq.
        Dim n As Single 'power of Prandtl number
        Dim S As Double
        Dim Re As Single
        Dim ThermalConductivity As Single

        ' *******************************************************
        ' *  Schuler EQ (3.23.1) Int convection HT coef         *
        ' *******************************************************
        If PipeObj(Pipe).HTResistance(1).Applied <> TriState.True Then
            ' A return of -1 signals that the internal convection resistance is not applied.
            Return -1.0
        End If

        If PipeObj(Pipe).HTResistance(1).ConductivitySourceType = ConvectionCoeffSourceEnum.nUserInput Then
            ' A user-entered coefficient bypasses every correlation but still takes the design
            ' factor.
            Return PipeObj(Pipe).InternalConvectionCoefUser * PipeObj(Pipe).DesignFactorHeatTransfer
        End If
        ' This call also fills ThermalConductivity, which the final coefficient needs, so it must
        ' run before the last line.
        Prandtl = Calc_PrandtlNumber_and_ThermalCond(Pipe, T_Bulk, PStat, MassFlow, ThermalConductivity)

        Re = Re_Arrow(Pipe, MassFlow, T_Bulk, PStat, False, False, 0.0, 0.0, 0.0, 0.0)

        fd = f_factor(Pipe, MassFlow, Re, False, -1.0!, True, -1.0!)


        Select Case CommonNumbers.NearInteger(CObj(PipeObj(Pipe).HTResistance(1).ConvectionCoeff), True)
            '*   ******************************************************
            '*   * Property source = Arrow                            *
            '*   ******************************************************
            Case 0
                ' *****************************************************
                ' * (6.2) or (6.3) Schuler p. 263                     *
                ' *****************************************************
                If NusseltCorrelation = 1 Then
                    ct = 0.021
                    et = 0.8
                    n = 0.5
                Else

                    ' The Prandtl exponent depends on the direction of heat flow: 0.4 when the
                    ' ambient is more than 5 degrees hotter than the bulk fluid, and 0.3 when it
                    ' is more than 5 degrees cooler. Within that ±5 band it is interpolated
                    ' linearly, so an ambient 2.5 degrees warmer gives 0.35 + 0.05·0.5 = 0.375.
                    S = PipeObj(Pipe).AmbientTemperatureDegR
                    If S > T_Bulk + 5 Then
                        n = 0.4
                    ElseIf S < T_Bulk - 5 Then
                        n = 0.3
                    Else
                        n = 0.35 + 0.05 * (S - T_Bulk) / 5.0
                    End If

                    ct = 0.023
                    et = 0.8
                End If

                ' The turbulent form is evaluated only above ReTransLam. For example, Re 10,000
                ' and Pr 0.7 with n 0.4 give 0.023·1584.9·0.867 ≈ 31.6.
                If Re > COMPDATA.SystemData.ReTransLam Then
                    '       Eq (6.2) page 261 Schuler
                    NusseltTurb = ct * Re ^ et * Prandtl ^ n
                End If
                'Arrow 8 code - transient laminar Nusselt number
                If Re < COMPDATA.SystemData.ReTransTurb Then
                    NusseltLam = 3.66
                End If
                '*   ******************************************************
                '*   * Property source = other (Gnielenski)               *
                '*   ******************************************************
            Case 1
                ' This form uses the Darcy friction factor fd from f_factor. Like case 0, it fills
                ' the turbulent value only above ReTransLam and the laminar 3.66 only below
                ' ReTransTurb, so both are set inside the transition band.
                If Re > COMPDATA.SystemData.ReTransLam Then _
                  NusseltTurb = fd / 8 * (Re - 1000) * Prandtl / (1 + 12.7 * CommonNumbers.Sqrt(fd / 8) * (Prandtl ^ (2 / 3) - 1)) ''4-67 Schuler p 160
                'Arrow 8 code
                If Re < COMPDATA.SystemData.ReTransTurb Then
                    NusseltLam = 3.66
                End If

        End Select


        ' Above ReTransTurb the turbulent value is used and below ReTransLam the laminar one.
        ' Between the two, Nusselt is interpolated linearly in Re, so a band of 2300 to 4000 with
        ' Re 3150 gives the midpoint of the two values.
        If Re > COMPDATA.SystemData.ReTransTurb Then
            Nusselt = NusseltTurb
        ElseIf Re < COMPDATA.SystemData.ReTransLam Then
            Nusselt = NusseltLam
        Else
            Nusselt = CommonNumbers.Interpolate_Y(Re, COMPDATA.SystemData.ReTransLam, COMPDATA.SystemData.ReTransTurb, NusseltLam, NusseltTurb)
        End If
        ' h = Nu·k/D uses the reduced inner diameter in feet, then applies the pipe's heat
        ' transfer design factor.
        hc_internal = Nusselt * ThermalConductivity / PipeObj(Pipe).IDFeet(diaChangeEnum.diaSolverReduced) * PipeObj(Pipe).DesignFactorHeatTransfer

    End Function
    Public Function hc_internal_DEAD(ByRef Pipe As Integer, mdot1 As Double, T1 As Double, Optional P1 As Double = 0) As Single

    End Function

    ' ****************************************************************
    ' *             H T 1                                            *
    ' *                FORCED CONVECTION HEAT TRANSFER COEFFICIENT   *
    ' *                FOR OUTSIDE PIPE JACKET FLOW                  *
    ' ****************************************************************
    Public Function hc_external(ByRef Pipe As Integer, T1 As Double, ByRef Update_h_FromCorrelation As Boolean) As Single
        Dim hCorrelation As Single
        Dim hCoef As Single
        With PipeObj(Pipe)
            ' HTResistance(6) is the outer ambient convection layer. A return of -1 means it is
            ' not applied.
            If .HTResistance(6).Applied <> TriState.True Then Return -1.0
            If .HTResistance(6).ConductivitySourceType = ConvectionCoeffSourceEnum.nUserInput Then
                ' A non-positive user value yields zero. Nothing is written back in this branch.
                If .AmbientConvectionCoef > 0.0! Then
                    hCoef = .AmbientConvectionCoef * .DesignFactorHeatTransfer
                Else
                    hCoef = 0
                End If
            ElseIf Update_h_FromCorrelation Then
                ' If the stored selector matches none of the three cases, hCoef stays zero and
                ' zero is stored.
                Select Case CommonNumbers.NearInteger(CObj(PipeObj(Pipe).HTResistance(6).ConvectionCoeff), True)
                    Case AmbientHeatTransferTypeEnum.Horizontal_Cylinder_Churchill
                        hCorrelation = hc_correlation_ChurchillChu_Horizontal(Pipe, T1, .AmbientTemperatureDegR)
                        hCoef = hCorrelation
                    Case AmbientHeatTransferTypeEnum.Vertical_Cylinder_Churchill
                        hCorrelation = hc_correlation_ChurchillChu_Vertical(Pipe, T1, .AmbientTemperatureDegR)
                        hCoef = hCorrelation
                    Case AmbientHeatTransferTypeEnum.Forced_External_Pipes_ChurchillBerstein
                        hCorrelation = hc_correlation_ChurchillBerstein(Pipe, T1, .AmbientTemperatureDegR)
                        hCoef = hCorrelation
                End Select
                hCoef = hCoef * .DesignFactorHeatTransfer
                ' The cached value already includes the design factor. Later calls with
                ' Update_h_FromCorrelation False return it as is.
                .AmbientConvectionCoef = hCoef
            Else
                hCoef = .AmbientConvectionCoef
            End If
        End With
        Return hCoef
    End Function
    Private Function Calc_ODAmb(ByRef LocalPipe As CPipe) As Single
        Dim InnerDia As Object
        Dim OuterDia As Object
        ' The ambient-side diameter starts at the reduced inner diameter. Each layer in resistance
        ' order slots 2 to 5 whose Applied is anything other than False adds twice its thickness.
        ' For example, an ID of 0.5 ft with one 0.05 ft layer gives 0.6 ft.
        InnerDia = LocalPipe.IDFeet(diaChangeEnum.diaSolverReduced)
        OuterDia = InnerDia
        For i As Integer = 2 To 5
            If LocalPipe.HTResistance(LocalPipe.HTResistanceOrder(i)).Applied <> TriState.False Then
                InnerDia = OuterDia
                OuterDia = InnerDia + LocalPipe.HTResistance(LocalPipe.HTResistanceOrder(i))(diaChangeEnum.diaSolver) * 2.0
            End If
        Next
        Calc_ODAmb = CSng(OuterDia)
    End Function

    Private Sub CalcAmbientFluidProps(ByRef Pipe As Integer, ByRef Temperature As Double, ByRef Density As Single, ByRef Viscosity As Single, ByRef ThermalCond As Single, ByRef SpecificHeat As Single, ByRef Beta As Single)
        'THIS FUNCTION IS ONLY CALLED INTERNALLY IN ARROW WHEN AMBIENT HEAT TRANSFER OVERALL HEAT TRANSFER COEFFICIENT IS REQUESTED OR WHEN A CORRELATION IS USED TO DETERMINE A RESISTANCE.  NORMAL PROPERTY CALCS ARE DONE BY AMFLPSub/AMFL_PropsFromPT
        Dim PAmbientPSIA As Single
        '1. we need ambient pressure
        PAmbientPSIA = GetPAmbientAt(PressureAmbientLocationEnum.UseElevation, 0, 0, PipeObj(Pipe).BeginElevFeet, 0)
        Dim T1 As Double = Temperature
        ' Negative temperatures are raised to zero before TemperatureLimit is applied.
        If T1 < 0.0 Then T1 = 0.0
        T1 = TemperatureLimit(T1)
        Dim cfracsarray() As Double
        Select Case PipeObj(Pipe).AmbientFluidDB
            Case FluidPropertyModelEnum.AmbientAir
            Case FluidPropertyModelEnum.AmbientASPEN, FluidPropertyModelEnum.AmbientHYSIS, FluidPropertyModelEnum.AmbientUserFLUIDM
            Case FluidPropertyModelEnum.AmbientCHEMPAK
            Case FluidPropertyModelEnum.AmbientREFPROP
                ' Only the REFPROP branch assigns the ByRef property outputs. For the other
                ' ambient models, the outputs keep the values the caller passed in.
                RefProp.ConfigCompositionArray_SingleFLuid(PipeObj(Pipe).AmbientFluidID, cfracsarray)
                Density = RefProp.GetProperty_FromPT(RefProp.DynamicPropertyEnum.Density, PAmbientPSIA, T1, cfracsarray, PipeObj(Pipe).AmbientFluidPhase)
                Viscosity = RefProp.GetProperty_FromPT(RefProp.DynamicPropertyEnum.Viscosity, PAmbientPSIA, T1, cfracsarray, PipeObj(Pipe).AmbientFluidPhase)
                SpecificHeat = RefProp.GetProperty_FromPT(RefProp.DynamicPropertyEnum.Cp, PAmbientPSIA, T1, cfracsarray, PipeObj(Pipe).AmbientFluidPhase)
                ThermalCond = RefProp.GetProperty_FromPT(RefProp.DynamicPropertyEnum.ThermalConductivity, PAmbientPSIA, T1, cfracsarray, PipeObj(Pipe).AmbientFluidPhase)
                Beta = RefProp.GetProperty_FromPT(RefProp.DynamicPropertyEnum.Beta, PAmbientPSIA, T1, cfracsarray, PipeObj(Pipe).AmbientFluidPhase)
            Case FluidPropertyModelEnum.AmbientUserTable

        End Select
    End Sub

    'specifics for churchill/chu for Vertical Cylinder to Air Correlation
    Friend Function hc_correlation_ChurchillChu_Vertical(ByRef PipeIndex As Integer, ByRef TSurf As Double, ByRef TAmb As Double)
        Dim ThermCondAir As Single
        Dim SpecHeatAir As Single
        Dim DensityAir As Single
        Dim ViscosityAir As Single
        Dim GrashofNum As Single
        Dim RayleighNum As Single
        Dim PrandtlNum As Single
        Dim NusseltNum As Single
        Dim hCoefExternal As Single
        Dim CharacteristicLength As Single
        Dim Temperature As Single
        Dim BetaAir As Single

        ' Properties are evaluated at the film temperature, the mean of surface and ambient
        ' temperature.
        Temperature = Avg_D(TSurf, TAmb)
        '1. need length: Vertical cylinder Churchill Chu
        CharacteristicLength = PipeObj(PipeIndex).LengthTotalFeet / PipeObj(PipeIndex).PipeWallHT.NumSections
        '2.  need properties of fluid in annulus
        CalcAmbientFluidProps(PipeIndex, Temperature, DensityAir, ViscosityAir, ThermCondAir, SpecHeatAir, BetaAir)

        '3.  Calculate Grashof number
        GrashofNum = DensityAir ^ 2 * 32.17404 * BetaAir * Abs(TSurf - TAmb) * CharacteristicLength ^ 3 / ViscosityAir ^ 2
        '4.  calculate Prandtl number
        PrandtlNum = CalcPrandtlNum_Amb(ViscosityAir, SpecHeatAir, ThermCondAir)
        '5.  Calc Rayleigh #
        RayleighNum = GrashofNum * PrandtlNum
        '6.  calc nusselt no.
        If RayleighNum < 1000000000.0! Then
            ' Below Rayleigh 1e9 the laminar form applies, with 0.5625 = 9/16 and 0.4444 = 4/9. At
            ' or above 1e9 the full-range form is used instead.
            NusseltNum = 0.68 + 0.67 * RayleighNum ^ 0.25 / (1 + (0.492 / PrandtlNum) ^ 0.5625) ^ 0.4444444444444444
        Else
            NusseltNum = (0.825 + 0.387 * RayleighNum ^ (1 / 6) / (1 + (0.492 / PrandtlNum) ^ (9 / 16)) ^ (8 / 27)) ^ 2
        End If


        ' The characteristic length is the pipe length per wall section, not the diameter.
        ' Splitting the pipe into more sections shortens it and changes Nusselt through Rayleigh ∝
        ' L³.
        hCoefExternal = ThermCondAir * NusseltNum / CharacteristicLength

        Return hCoefExternal

    End Function

    Friend Function hc_correlation_ChurchillChu_Horizontal(ByRef PipeIndex As Integer, ByRef TSurf As Double, ByRef TAmb As Double)
        Dim ThermCondAir As Single
        Dim SpecHeatAir As Single
        Dim DensityAir As Single
        Dim ViscosityAir As Single
        Dim GrashofNum As Single
        Dim PrandtlNum As Single
        Dim RayleighNum As Single
        Dim NusseltNum As Single
        Dim hCoefExternal As Single
        Dim CharacteristicLength As Single
        Dim Temperature As Single
        Dim BetaAir As Single

        Temperature = Avg_D(TSurf, TAmb)

        '1.  need properties of fluid in annulus
        CalcAmbientFluidProps(PipeIndex, Temperature, DensityAir, ViscosityAir, ThermCondAir, SpecHeatAir, BetaAir)
        '2.  need length
        CharacteristicLength = Calc_ODAmb(PipeObj(PipeIndex))

        '3.  Calculate Grashof number
        GrashofNum = CalcGrashofNum_Amb(CharacteristicLength, ViscosityAir, DensityAir, BetaAir, TSurf, TAmb)
        '4.  calculate Prandtl number
        PrandtlNum = CalcPrandtlNum_Amb(ViscosityAir, SpecHeatAir, ThermCondAir)
        '5.  Calc Rayleigh #
        RayleighNum = GrashofNum * PrandtlNum
        '6.  calc nusselt no.
        NusseltNum = (0.6 + 0.387 * RayleighNum ^ (1 / 6) / (1 + (0.559 / PrandtlNum) ^ (9 / 16)) ^ (8 / 27)) ^ 2

        hCoefExternal = ThermCondAir * NusseltNum / CharacteristicLength

        Return hCoefExternal

    End Function

    Friend Function hc_correlation_ChurchillBerstein(ByRef PipeIndex As Integer, ByRef TSurf As Double, ByRef TAmb As Double)
        Dim ThermCondAir As Single
        Dim SpecHeatAir As Single
        Dim DensityAir As Single
        Dim ViscosityAir As Single
        Dim Velocity As Single
        Dim ReynoldsNum As Single
        Dim PrandtlNum As Single
        Dim NusseltNum As Single
        Dim hCoefExternal As Single
        Dim CharacteristicLength As Single
        Dim Temperature As Single
        Dim BetaAir As Single

        Temperature = Avg_D(TSurf, TAmb)

        '1.  need properties of fluid flow in pipe
        CalcAmbientFluidProps(PipeIndex, Temperature, DensityAir, ViscosityAir, ThermCondAir, SpecHeatAir, BetaAir)

        '2.  need parallel flow velocity to ambient
        With PipeObj(PipeIndex)
            ' The ambient velocity is converted to ft/s to match the English-unit property values.
            Velocity = .AmbientFluidVelocity * Convert_to_FPS(.AmbientFluidVelocityUnits)
        End With

        '3.  need length
        CharacteristicLength = Calc_ODAmb(PipeObj(PipeIndex))

        '5.  calculate Prandtl number
        PrandtlNum = CalcPrandtlNum_Amb(ViscosityAir, SpecHeatAir, ThermCondAir)
        '4.  calculate Reynolds no.
        ReynoldsNum = CalcReynoldsNum_Amb(DensityAir, Velocity, CharacteristicLength, ViscosityAir)
        '5.  calc nusselt no.

        NusseltNum = 0.3 + 0.62 * ReynoldsNum ^ 0.5 * PrandtlNum ^ (1 / 3) / (1 + (0.4 / PrandtlNum) ^ (2 / 3)) ^ 0.25 * (1 + (ReynoldsNum / 282000.0) ^ (5 / 8)) ^ (4 / 5)

        ' The Reynolds number uses the outer diameter, and 282,000 sets where the final
        ' high-Reynolds factor takes effect. For example, density 0.075, velocity 10 ft/s,
        ' diameter 0.5 ft and viscosity 1.2e-5 give Re = 31,250.
        hCoefExternal = ThermCondAir * NusseltNum / CharacteristicLength

        Return hCoefExternal
    End Function
    Private Function CalcGrashofNum_Amb(ByRef CharacteristicLength As Single, ByRef DynViscosity As Single, ByRef Density As Single, ByRef Beta As Single, ByRef SurfaceTemp As Single, ByRef AmbientTemp As Single) As Single
        'NO UNIT CONVERSIONS PERFORMED IN THIS ROUTINE.  ENGLISH UNITS ASSUMED
        Dim ReturnValue As Single
        ' Gr = ρ²·g·β·|ΔT|·L³/µ² with g = 32.17404 ft/s². The absolute value makes the result
        ' independent of which side is hotter.
        ReturnValue = Density ^ 2 * 32.17404 * Beta * Abs(SurfaceTemp - AmbientTemp) * CharacteristicLength ^ 3 / DynViscosity ^ 2
        CalcGrashofNum_Amb = ReturnValue
    End Function
    Private Function CalcPrandtlNum_Amb(ByRef DynViscosity As Single, ByRef SpecificHeat As Single, ByRef ThermalCond As Single) As Single
        Dim ReturnValue As Single
        ' The same Prandtl formula and 3600 time-base factor are used as for the internal fluid,
        ' so ambient and internal Prandtl numbers share units.
        ReturnValue = Abs(DynViscosity * SpecificHeat / ThermalCond * 3600.0)
        CalcPrandtlNum_Amb = ReturnValue
    End Function
    Private Function CalcReynoldsNum_Amb(ByRef Density As Single, ByRef Velocity As Single, ByRef PipeOD As Single, ByRef DynViscosity As Single)
        Dim ReturnValue As Single
        ' Re = ρVD/µ. It is consistent only if the viscosity is on the same per-second time base
        ' as the velocity.
        ReturnValue = Density * Velocity * PipeOD / DynViscosity
        CalcReynoldsNum_Amb = ReturnValue
    End Function
    Private Function hc_correlation_DEAD(ByRef ReynoldsNumber As Single, ByRef Visc As Single, ByRef SpecHeat As Single, ByRef TCond As Single, ByRef diameter As Single, ByRef PrExponent As Single, ByRef ReExponent As Single, ByRef NuConstant As Single) As Single

    End Function

    Friend Function HToP(ByRef PipeIndex As Integer, ByVal GPipe As Single, Optional ByRef OKZero As Boolean = True, Optional ByRef UsePartialPipe As Boolean = False) As Single

    End Function

End Module
