Option Compare Text

Imports System.Math

Partial Module SolveMod

#Region " Model Solver Global Variables "
    ' Global variables to store data used by multiple subroutines



#End Region

#Region " Solution Setup Subroutine "


    ''' <summary>
    ''' InitializeOK resets control valve overrides and pump control state. ResetConcentration
    ''' recomputes junction concentrations from the fluid database. SetPressureTemperature controls
    ''' whether junction output pressures and temperatures are overwritten.
    ''' </summary>
    Private Sub SetJctSpecificData( _
    Optional ByRef InitializeOK As Boolean = True, _
    Optional ByRef ResetConcentration As Boolean = False, _
    Optional ByRef SetPressureTemperature As Boolean = True)
        'Purpose: This subroutine initializes the values of all the variables used in the algorithm

        Dim JctTypeLoop, JctType As Integer
        Dim i As Integer
        Dim AmbientPressure, RemoteAmbientPressure, RemoteElevation As Single

        'Check for any special junctions (control and relief valves, pumps with check valves and pumps with not enough flow
        'If the flow rate is too low, then set this flag to true in this subroutine
        SpecialJctsInModel = False

        'Set pipe densities, internal flows, velocities , friction factors and pressure drops
        '   loss pressure drop arrays and adjacent junction pressures
        '   In this procedure we set the preliminary velocities, pressure drops and friction factors.
        '   The preliminary information is used to develope estimates of the friction factor, the pressure drop
        '   due to turbulence, and conduit velocity to provide starting values for the iteration loop
        '   which calculates the flow rate through both laminar and turbulent solutions.
        SetJctLossData(0, True, False)

        ' Junctions are processed from index 1. Flow is cleared first, so junction types with no
        ' case below end with zero flow.
        For JctTypeLoop = 1 To GlobalMod.MaxJctIndex

            'Initialize the junction flow type so that no turndown checks are done on the flow
            JctObj(JctTypeLoop).FlowJct = 0.0# 'kg/s


            'Initialize the concentrations
            If ResetConcentration Then
                ' Concentrations are reset only for the Chempak and Mathpak database sources. Any
                ' other source leaves them as they are.
                If (SystemData.DatabaseSource = DatabaseSourceEnum.ChempakGUMP Or SystemData.DatabaseSource = DatabaseSourceEnum.ChempakAFT) Then
                    AFTSetConcentrations(NumberOfPureFluids, JctTypeLoop, COMPDATA.objtypesEnum.objtypeJct, True)
                ElseIf (SystemData.DatabaseSource = DatabaseSourceEnum.Mathpak) Then
                    UpdateSTPConditions(CShort(JctTypeLoop), COMPDATA.objtypesEnum.objtypeJct)
                End If
            End If

            'Conditions of specified pressure and lossless
            '   Set special point humidities, temperatures and pressures

            ' Spin through each junction and select on the type of special junctions
            ' We set BConc(JTYPEXX) to the special values in those instances where the value need is
            ' known from the start for all branch/tank junctions.

            JctType = JctObj(JctTypeLoop).JctType

            'Set the concentration of fluid flowing into junctions attached to boundary tanks
            Select Case JctType
                Case JunctionType.AreaChange

                Case 1 ' Set junction type BRANCH

                    With JctObj(JctTypeLoop).JBranch

                        If (.BoundaryFlowType = BranchBoundaryFlowTypeEnum.BranchBoundaryFlowValue) Then
                            '                                   if there is no boundary junction to flow into then leave solver junction flow rate as usual
                            If ((UnitsExist(.BoundaryFlowUnits)) And (Not (.BoundaryFlow = 0.0#)) And (Not (EmptyString(.FluidName)))) Then
                                JctObj(JctTypeLoop).FlowJct = .BoundaryFlow * Convert_To_lbm_s(.BoundaryFlowUnits)

                                ' When the flag is 1, the value is scaled with the Btu per lbm
                                ' factor. Otherwise it is converted as a temperature and clamped
                                ' by TemperatureLimit.
                                If (.BoundaryTempEnthFlag = 1) Then  'bc temperature known
                                    Temperature_InFlowPipe(JctTypeLoop) = .BoundaryTemperature * Convert_To_Btu_p_lbm(.BoundaryTemperatureUnits)
                                Else
                                    Temperature_InFlowPipe(JctTypeLoop) = ConvertTemperature(.BoundaryTemperature, .BoundaryTemperatureUnits, "")
                                    Temperature_InFlowPipe(JctTypeLoop) = TemperatureLimit(Temperature_InFlowPipe(JctTypeLoop))
                                End If

                                If JctObj(JctTypeLoop).FlowJct <> 0.0# Then
                                    ' The fluid setup must run before the copy below, because the
                                    ' branch inflow concentrations are read from OutputConc.
                                    ChempakSetupJctFluid(JctTypeLoop, .FluidName)
                                    'Concentration based on flow rate into junction (for heat transfer fluid concentration calculations)
                                    For i = 1 To NumberOfPureFluids
                                        Concentration_BranchInFlow(JctTypeLoop, i) = JctObj(JctTypeLoop).OutputConc(i)
                                    Next i
                                End If
                            End If
                        End If

                    End With

                Case JunctionType.CheckValve
                    ' A check valve counts as a special junction only under the steady special
                    ' condition.
                    If JctObj(JctTypeLoop).SpecialCondition = jctSpecialCondition.jctSpecialConditionSteady Then
                        SpecialJctsInModel = True
                    End If

                Case JunctionType.ControlValve

                    With JctObj(JctTypeLoop).JControlValve


                        SpecialJctsInModel = True 'a control valve is in the model

                        ' The override state is reset only on an initializing call. Otherwise the
                        ' state from the previous pass is kept and read by the override check
                        ' below.
                        If InitializeOK Then
                            'Initialize the current status of the control valves to the input values
                            .OverrideState = .OverrideAtSteady
                            .SetupOverrideData()
                        End If

                        Select Case .ValveType
                            Case cvValveType.cvValveTypePressure, cvValveType.cvValveTypeSurgeRelief 'Pressure valve or surge relief valve

                                If UnitsExist(.ControlUnits) Then
                                    ' When ControlType is 0, PrSet is not touched here and keeps
                                    ' its earlier value.
                                    If (.ControlType = 0) Then
                                        'Since the pressure is variable, we cannot set it here.
                                        'The pressure is calculated in the solver, the first time the solution attempts to reach that junction.
                                    Else
                                        .PrSet = ConvertPressure(.ControlValue, .ControlUnits, "", -1.0!)
                                    End If
                                Else
                                    ' Without control units, the setpoint is zero.
                                    .PrSet = 0.0#
                                End If

                                'Set the junction type to pressure change and set the flow to zero
                                JctObj(JctTypeLoop).FlowJct = 0.0#

                                ' Only a valve in state 0 under the steady special condition gets
                                ' its setpoint imposed as the junction pressure.
                                If (.ValveState = 0 And JctObj(JctTypeLoop).SpecialCondition = jctSpecialCondition.jctSpecialConditionSteady And SetPressureTemperature) Then
                                    JctObj(JctTypeLoop).OutputPressureStag = .PrSet 'The pressure has to be set, in case both PipeP and BPj are needed for computation
                                    JctObj(JctTypeLoop).OutputPressureStatic = .PrSet
                                End If

                            Case cvValveType.cvValveType1Flow 'Flow control utility valve 1 CONTROL VALVE
                                JctObj(JctTypeLoop).FlowJct = 0.0# 'kg/s

                            Case cvValveType.cvValveType2Flow 'Flow control utility valve 2 CONTROL VALVE
                                'Strange units can be specified for a flow control valve in mass or volume.
                                'These strange units are converted to mass or volume.
                                If UnitsExist(.ControlUnits) Then
                                    ' ControlType 0 gives a volumetric flow in cubic feet per
                                    ' second. Any other value gives a mass flow in lbm/s, so
                                    ' FlowJct holds either quantity depending on the control type.
                                    If (.ControlType = 0) Then
                                        JctObj(JctTypeLoop).FlowJct = .ControlValue * Convert_To_CFS(.ControlUnits)
                                    Else
                                        JctObj(JctTypeLoop).FlowJct = .ControlValue * Convert_To_lbm_s(.ControlUnits)
                                    End If
                                Else
                                    JctObj(JctTypeLoop).FlowJct = 0.0#
                                End If
                                ' A fully closed valve has zero flow no matter which control value
                                ' was converted above.
                                If (.ValveState = cvValveState.cvValveStateFullyClosed) Then JctObj(JctTypeLoop).FlowJct = 0.0# 'kg/s closed
                        End Select
                        ' The high-flow override is checked after the valve-type switch, so its
                        ' flow replaces every value set above, including the zero set for a fully
                        ' closed valve.
                        If (.OverrideState = cvoverrideStateEnum.cvoverrideStateOverrideActive) Then
                            If (.OverrideFunction = cvoverrideFunctionEnum.cvoverrideFunctionHighFlow) Then
                                JctObj(JctTypeLoop).FlowJct = .OverrideControlSolver
                            End If
                        End If

                    End With

                Case JunctionType.RelValve 'REL VALVE


                Case JunctionType.Receiver 'Receiver REC JUNCTION

                Case JunctionType.FlowKnown
                    With JctObj(JctTypeLoop).JFlowKnown

                        If (UnitsExist(.FlowUnits)) Then
                            Select Case .FlowType
                                ' For the volumetric flow type no flow is assigned here, so
                                ' FlowJct keeps the zero set at the start of the loop.
                                Case FlowKnownFlowTypeEnum.FlowKnownFlowVolCFS
                                    '   the temperature is known for a flow known junction, so no mixing with the tank fluid ever occurs
                                Case FlowKnownFlowTypeEnum.FlowKnownFlowKgs
                                    JctObj(JctTypeLoop).FlowJct = .Flow * Convert_To_lbm_s(.FlowUnits)
                            End Select

                            Select Case .Position
                                Case 0 'Into the junction
                                    If IsHeatTransferModeled() Then
                                        Temperature_InFlowPipe(JctTypeLoop) = TemperatureLimit(.TemperatureSolver)
                                        'Unlike the mixing tank, both the pipe temperature and the outlet junction temperature have to be set
                                        JctObj(JctTypeLoop).OutputTemperatureStag = Temperature_InFlowPipe(JctTypeLoop)
                                        JctObj(JctTypeLoop).OutputTemperatureStatic = JctObj(JctTypeLoop).OutputTemperatureStag
                                    End If
                                Case 1 ' out of the junction
                                    ' Flow out of the junction is stored as a negative value. For
                                    ' example, 2 lbm/s out becomes -2.
                                    JctObj(JctTypeLoop).FlowJct = -JctObj(JctTypeLoop).FlowJct
                            End Select

                        Else
                            JctObj(JctTypeLoop).FlowJct = 0.0#
                        End If

                        ChempakSetupJctFluid(JctTypeLoop, .FluidName)
                    End With

                Case JunctionType.FlowVar

                Case JunctionType.HeatExchanger 'Heat exchanger
                    With JctObj(JctTypeLoop).JHeatExch

                        If (IsHeatTransferModeled()) Then
                            ' Special condition 2 leaves the heat exchanger constants as they are,
                            ' so the user's special condition input is not overwritten.
                            If JctObj(JctTypeLoop).SpecialConditionSolver = 2 Then
                                'do not overwrite special condition input for constant heat flux or
                                'constant wall temperature heat exchangers
                            Else
                                'Scales the heat transfer rate into this junction from the heat exchanger to MKS
                                Select Case .HexType
                                    Case HexTypeEnum.IndirectHeatFlux, HexTypeEnum.IndirectWallTemp 'Indirect heat flux
                                    Case HexTypeEnum.HTCNuDh 'Nusselt number tube heat exchange
                                    Case HexTypeEnum.ConstantWallTemp 'Constant wall temp
                                    Case HexTypeEnum.RealHeatExch
                                    Case HexTypeEnum.CurveFitHeatExch 'Curve fit heat exchanger
                                        Select Case .HeatRateCurveFitType
                                            Case HexHeatRateCurveFitType.JctCurveFit
                                                Dim K As Integer
                                                For K = 0 To .NumHeatRateCurveFitConsts - 1
                                                    Select Case .HeatRateFlowType
                                                        'ALERT!!!  I dont think it ever sets heat flow to cfs
                                                        Case HexHeatFlowType.FLOWCFS 'CFS
                                                            ' Each constant is divided by the flow conversion
                                                            ' factor raised to its power so the polynomial gives
                                                            ' the same heat rate in solver units. For example,
                                                            ' with a flow factor of 0.5 and K = 2, the constant
                                                            ' is divided by 0.25, which multiplies it by 4.
                                                            .HeatRateCurveFitConstantSolver(K) = .HeatRateCurveFitConstant(K) * Convert_To_Btu_p_s(.HeatRateCurveUnits) / Pow(Convert_To_CFS(.HeatRateFlowUnits), K)
                                                        Case HexHeatFlowType.FLOWKGS 'Kgs
                                                            .HeatRateCurveFitConstantSolver(K) = .HeatRateCurveFitConstant(K) * Convert_To_Btu_p_s(.HeatRateCurveUnits) / Pow(Convert_To_lbm_s(.HeatRateFlowUnits), K)
                                                    End Select
                                                Next K
                                            Case HexHeatRateCurveFitType.JctTabularData 'Uses a tabular data set
                                                '   The temperature data is converted with the same function as pipe wall temperature
                                                '   so that any temperature difference required by the solver is included in the conversion function.
                                                '   (Units from Curve XX to F (table units) XX to teh current solver value)
                                                '   The temperature is not converted in the lookup function
                                                Dim RawDataManagerIndex As Integer
                                                Dim HexValue, HexUnit As Single
                                                ' Only an index above zero is used. Otherwise the
                                                ' table stays unconverted.
                                                RawDataManagerIndex = COMPDATA.RawDataManager.GetDataSetIndex(.HeatRateRawDataFileName)
                                                If RawDataManagerIndex > 0 Then
                                                    With COMPDATA.RawDataManager(RawDataManagerIndex)
                                                        HexValue = -1
                                                        HexUnit = -1
                                                        .SetupArraysInSolverUnits(HexValue, HexUnit, -1.0!)
                                                    End With
                                                End If
                                        End Select
                                    Case HexTypeEnum.HeatRateKnown To HexTypeEnum.OutletTempKnown, HexTypeEnum.HeatRateTable
                                    Case Else
                                        ' Heat exchanger types not listed above are only logged.
                                        WriteLog()
                                End Select
                            End If
                        End If

                    End With


                Case JunctionType.Source 'Source SOU JUNCTION

                    ' Source values are set in scaling

                Case JunctionType.Orifice 'Orifice
                    With JctObj(JctTypeLoop).JOrifice

                        ' For an exit orifice, back pressure is applied when the caller allows
                        ' setting pressure and temperature, and back temperature only when heat
                        ' transfer is also modeled.
                        If (Is_Exit_Type(JctTypeLoop) And SetPressureTemperature) Then 'Junction is either a terminal or tank junction
                            JctObj(JctTypeLoop).OutputPressureStag = ConvertPressure(.BackPressure, .BackPressureUnits, "psia", -1.0!)
                            JctObj(JctTypeLoop).OutputPressureStatic = JctObj(JctTypeLoop).OutputPressureStag
                            If IsHeatTransferModeled() Then
                                JctObj(JctTypeLoop).OutputTemperatureStag = ConvertTemperature(.BackTemperature, .BackTemperatureUnits, "")
                                JctObj(JctTypeLoop).OutputTemperatureStag = TemperatureLimit(JctObj(JctTypeLoop).OutputTemperatureStag)
                            End If
                        End If

                    End With

                Case JunctionType.PressureKnown
                    With JctObj(JctTypeLoop).JPresKnown

                        If SetPressureTemperature Then
                            JctObj(JctTypeLoop).OutputPressureStag = ConvertPressure(.Pressure, .PressureUnits, "psia", -1.0!)
                            JctObj(JctTypeLoop).OutputPressureStatic = JctObj(JctTypeLoop).OutputPressureStag
                        End If

                        If (IsHeatTransferModeled() And SetPressureTemperature) Then
                            Temperature_InFlowPipe(JctTypeLoop) = TemperatureLimit(.TemperatureSolver)
                            JctObj(JctTypeLoop).OutputTemperatureStag = Temperature_InFlowPipe(JctTypeLoop)
                            JctObj(JctTypeLoop).OutputTemperatureStag = TemperatureLimit(JctObj(JctTypeLoop).OutputTemperatureStag)
                            JctObj(JctTypeLoop).OutputTemperatureStatic = JctObj(JctTypeLoop).OutputTemperatureStag
                        End If

                        ChempakSetupJctFluid(JctTypeLoop, .FluidName)

                        ' The balance flag is only ever set to True here and is never cleared, so
                        ' a True from an earlier call remains.
                        If (.BalanceConcentration = True) Then SpecialBalanceConcentration(JctTypeLoop) = True 'balance

                    End With

                Case JunctionType.Pump 'Pump
                    With JctObj(JctTypeLoop).JPump

                        If .IntegralCheckValve = True Then SpecialJctsInModel = True 'a pump with check valve is in the model

                        ' Slurry derate method 3 takes the user factors. Every other method uses
                        ' neutral factors of 1.
                        If (.SlurryDerateMethod = 3) Then
                            .PumpCQ = .UserPumpCQ
                            .PumpCH = .UserPumpCH
                            .PumpCE = .UserPumpCE
                        Else
                            .PumpCQ = 1.0#
                            .PumpCH = 1.0#
                            .PumpCE = 1.0#
                        End If

                        If (.RefDensityType = refdensityEnum.UserSpecified And UnitsExist(.RefDensityUserUnits)) Then
                            .CompressorBaseDensity = .RefDensityUserValue * Convert_To_lbm_ft3(.RefDensityUserUnits)
                        Else
                            ' A value of -1 marks that no user reference density applies.
                            .CompressorBaseDensity = -1
                        End If

                        ' Types 1 and 2 give a flow, scaled by the number of parallel pumps. Types
                        ' 3 to 5 give a head or pressure rise in JctConstant(,0), scaled by the
                        ' number of series pumps. For example, 2 parallel pumps rated at 1 cfs
                        ' give a flow of 2 cfs.
                        If .PumpType = 1 And UnitsExist(.DesignFlowHeadUnits) Then
                            JctObj(JctTypeLoop).FlowJct = .DesignFlowHead * Convert_To_CFS(.DesignFlowHeadUnits) * .NumberParallelPumps
                        ElseIf .PumpType = 2 And UnitsExist(.DesignFlowHeadUnits) Then
                            JctObj(JctTypeLoop).FlowJct = .DesignFlowHead * Convert_To_lbm_s(.DesignFlowHeadUnits) * .NumberParallelPumps
                        ElseIf .PumpType = 3 And UnitsExist(.DesignFlowHeadUnits) Then
                            JctConstant(JctTypeLoop, 0) = Convert_To_Feet(.DesignFlowHeadUnits) * .DesignFlowHead * .NumberSeriesPumps
                        ElseIf .PumpType = 4 And UnitsExist(.DesignFlowHeadUnits) Then
                            JctConstant(JctTypeLoop, 0) = Convert_To_psid(.DesignFlowHeadUnits) * .DesignFlowHead * .NumberSeriesPumps
                        ' Type 5 uses the design value as entered, with no unit check or
                        ' conversion.
                        ElseIf .PumpType = 5 Then
                            JctConstant(JctTypeLoop, 0) = .DesignFlowHead * .NumberSeriesPumps
                        Else
                            If UnitsExist(.PressureUnits) And UnitsExist(.FlowUnits) Then
                                If .PumpConfig(.CurrentConfig).CurveFitType = 2 Then
                                    Dim RawDataManagerIndex As Integer
                                    RawDataManagerIndex = COMPDATA.RawDataManager.GetDataSetIndex(.PumpConfig(.CurrentConfig).RawDataFileName)
                                    If RawDataManagerIndex > 0 Then
                                        With COMPDATA.RawDataManager(RawDataManagerIndex)
                                            Dim FlowUnit, PressureUnit As Single
                                            FlowUnit = -1
                                            PressureUnit = -1
                                            .SetupArraysInSolverUnits(FlowUnit, PressureUnit, -1.0!)
                                        End With
                                    End If
                                Else
                                    For i = 0 To 4
                                        Select Case .PressureType
                                            Case 1 ' pressure
                                                Select Case .FlowType
                                                    Case 0 ' cfs
                                                        ' The curve is a polynomial in flow with up to five
                                                        ' terms, so term i is divided by the flow conversion
                                                        ' factor to the power i. The value it returns is
                                                        ' converted to solver pressure units.
                                                        JctConstant(JctTypeLoop, i) = ConvertPressure(.PumpConfig(.CurrentConfig).CurveFitConstant(i), .PressureUnits, "", -1.0!) / (Convert_To_CFS(.FlowUnits) ^ i)
                                                    Case 1 ' lbm/s
                                                        JctConstant(JctTypeLoop, i) = ConvertPressure(.PumpConfig(.CurrentConfig).CurveFitConstant(i), .PressureUnits, "", -1.0!) / (Convert_To_lbm_s(.FlowUnits) ^ i)
                                                End Select
                                            Case 0 ' head
                                                Select Case .FlowType
                                                    Case 0 ' cfs
                                                        JctConstant(JctTypeLoop, i) = .PumpConfig(.CurrentConfig).CurveFitConstant(i) * Convert_To_Feet(.PressureUnits) / (Convert_To_CFS(.FlowUnits) ^ i)
                                                    Case 1 ' lbm/s
                                                        JctConstant(JctTypeLoop, i) = .PumpConfig(.CurrentConfig).CurveFitConstant(i) * Convert_To_Feet(.PressureUnits) / (Convert_To_lbm_s(.FlowUnits) ^ i)
                                                End Select
                                            Case eltypeRotationalSpeed ' rotational speed
                                                ' Option Compare Text makes this comparison
                                                ' case-insensitive. A percent value such as 95 is
                                                ' stored as 0.95.
                                                If .PressureUnits = "Percent" Then
                                                    JctConstant(JctTypeLoop, i) = .PumpConfig(.CurrentConfig).CurveFitConstant(i) / 100.0!
                                                Else
                                                    JctConstant(JctTypeLoop, i) = .PumpConfig(.CurrentConfig).CurveFitConstant(i)
                                                End If
                                                Select Case .FlowType
                                                    Case 0 ' cfs
                                                        JctConstant(JctTypeLoop, i) = JctConstant(JctTypeLoop, i) / (Convert_To_CFS(.FlowUnits) ^ i)
                                                    Case 1 ' lbm/s
                                                        JctConstant(JctTypeLoop, i) = JctConstant(JctTypeLoop, i) / (Convert_To_lbm_s(.FlowUnits) ^ i)
                                                End Select
                                        End Select
                                    Next i
                                End If

                                If (.IsControlDischargePressurePump Or .IsControlSuctionPressurePump) Then

                                    'distinguish between the pump and compressor attributes
                                    If .ControlIfExceeded >= 1 Then
                                        SpecialJctsInModel = True
                                        ' The controlling flag is cleared only on an initializing
                                        ' call. Other calls keep the state from the previous
                                        ' solution.
                                        If InitializeOK Then
                                            .IsPumpControlling = False
                                        End If
                                    Else
                                        If SetPressureTemperature Then
                                            JctObj(JctTypeLoop).OutputPressureStag = .PumpControlPressure(0.0!)
                                            JctObj(JctTypeLoop).OutputPressureStatic = .PumpControlPressure(0.0!)
                                        End If
                                    End If

                                ElseIf .IsControlFlowPump Then

                                    If (.ControlType = eltypeABSFlowRate) Then
                                        JctObj(JctTypeLoop).FlowJct = .PumpControlFlow
                                    ElseIf .ControlType = eltypeStdFlowRateStdDens Then

                                        ' Standard volumetric control flow is turned into mass
                                        ' flow with the branch static density. If that density is
                                        ' not positive, the fixed factor 0.07 is used in its
                                        ' place.
                                        If .OutputRhoStatic(jctOutputHeatCondBranch) > 0.0# Then
                                            JctObj(JctTypeLoop).FlowJct = .OutputRhoStatic(jctOutputHeatCondBranch) * .CompressorControlFlowVol
                                        Else
                                            'removing standard atmosphere (14.7@60 ) from this calculation
                                            JctObj(JctTypeLoop).FlowJct = 0.07 * .CompressorControlFlowVol
                                        End If
                                    End If

                                End If
                            End If
                        End If
                    End With


                Case JunctionType.ReliefValve  'Relief valve
                    With JctObj(JctTypeLoop).JReliefValve
                        SpecialJctsInModel = True

                        'Modifications to allow pressure/differential pressure in one or another.
                        If (((Not .UseRemoteSensing) And UnitsExist(.CrackPressureUnits)) Or (.UseRemoteSensing And UnitsExist(.RemoteSetpointHighUnits))) Then
                            'Using the specified solve it is better to initialize all of the RV data points independently.
                            .PrCrack = 0.0#
                            .PrCrackLow = 0.0#
                            .PrCrackDiff = 0.0#
                            .PrBlowdown = 0.0#
                            .PrBlowdownDiff = 0.0#
                            .PrOverpressure = 0.0#
                            .PrOverpressureDiff = 0.0#

                            Select Case (.CrackPressureType)
                                Case crValveTypesEnum.crValveTypeSpecify
                                    'Include the ambient pressure to allow for correct balanced system calculations

                                    If (.Balanced) Then
                                        AmbientPressure = GetPAmbientAt(PressureAmbientLocationEnum.UseElevation, 0, 0, JctObj(JctTypeLoop).JctElevation(1), 0)

                                        'PrBlowdown is a pressure while PrCrack is a pressure or differential pressure.

                                        If (.UseRemoteSensing = False) Then
                                            ' For a balanced valve, the crack head is measured
                                            ' against the junction elevation, converted to
                                            ' pressure with the HToP factor of the first connected
                                            ' pipe, and raised by ambient pressure at that
                                            ' elevation. For example, a 100 ft setting at a 20 ft
                                            ' elevation gives 80 ft of head plus ambient.
                                            .PrCrack = (HToP(JctObj(JctTypeLoop).PipeIndex(1), G, True, False) * (Convert_To_Feet(.CrackPressureUnits) * .CrackPressure - JctObj(JctTypeLoop).JctElevation(1))) + AmbientPressure

                                        Else
                                            ' Remote sensing uses the elevation and ambient
                                            ' pressure at the remote pipe location instead of
                                            ' those at the junction.
                                            RemoteElevation = PipeObj(PipeIndexFromTag(.RemotePipeNumber)).PipeElevationFeet(.RemoteLocationType)
                                            RemoteAmbientPressure = GetPAmbientAt(PressureAmbientLocationEnum.UseElevation, 0, 0, RemoteElevation, 0)
                                            .PrCrack = HToP(PipeIndexFromTag(.RemotePipeNumber), G, True, False) * (Convert_To_Feet(.RemoteSetpointHighUnits) * .RemoteSetpointHigh - RemoteElevation) + RemoteAmbientPressure

                                            If (.UseSurgeAnticipation) Then
                                                .PrCrackLow = HToP(PipeIndexFromTag(.RemotePipeNumber), G, True, False) * (Convert_To_Feet(.RemoteSetpointLowUnits) * .RemoteSetpointLow - RemoteElevation) + RemoteAmbientPressure
                                            Else
                                                .PrCrackLow = 0.0#
                                            End If

                                        End If

                                        .PrBlowdown = (HToP(JctObj(JctTypeLoop).PipeIndex(1), G, True, False) * (Convert_To_Feet(.BlowdownPressureUnits) * .BlowdownPressure - JctObj(JctTypeLoop).JctElevation(1))) + AmbientPressure

                                        If UnitsExist(.OverPressureUnits) Then .PrOverpressure = (HToP(JctObj(JctTypeLoop).PipeIndex(1), G, True, False) * (Convert_To_Feet(.OverPressureUnits) * .OverPressure - JctObj(JctTypeLoop).JctElevation(1))) + AmbientPressure

                                    Else

                                        ' An unbalanced valve stores differential pressures, with
                                        ' no elevation or ambient term.
                                        .PrCrackDiff = (HToP(JctObj(JctTypeLoop).PipeIndex(1), G, True, False) * .CrackPressure * Convert_To_Feet(.CrackPressureUnits))

                                        .PrBlowdownDiff = (HToP(JctObj(JctTypeLoop).PipeIndex(1), G, True, False) * .BlowdownPressure * Convert_To_Feet(.BlowdownPressureUnits))

                                        If UnitsExist(.OverPressureUnits) Then .PrOverpressureDiff = (HToP(JctObj(JctTypeLoop).PipeIndex(1), G, True, False) * .OverPressure * Convert_To_Feet(.OverPressureUnits))

                                    End If
                                Case crValveTypesEnum.crValveTypeTable
                                    AmbientPressure = GetPAmbientAt(PressureAmbientLocationEnum.UseElevation, 0, 0, JctObj(JctTypeLoop).JctElevation(1), 0)

                                    If (.Balanced) Then
                                        If (.UseRemoteSensing) Then
                                            .PrCrack = ConvertPressure(.RemoteSetpointHigh, .RemoteSetpointHighUnits, "psia", -1.0!)

                                            If (.UseSurgeAnticipation) Then
                                                .PrCrackLow = ConvertPressure(.RemoteSetpointLow, .RemoteSetpointLowUnits, "psia", -1.0!)
                                            Else
                                                .PrCrackLow = 0.0#
                                            End If
                                        Else
                                            .PrCrack = ConvertPressure(.CrackPressure, .CrackPressureUnits, "psia", -1.0!)
                                        End If

                                        If UnitsExist(.BlowdownPressureUnits) Then .PrBlowdown = ConvertPressure(.BlowdownPressure, .BlowdownPressureUnits, "psia", -1.0!)

                                        If UnitsExist(.OverPressureUnits) Then .PrOverpressure = ConvertPressure(.OverPressure, .OverPressureUnits, "psia", -1.0!)
                                    Else
                                        .PrCrackDiff = ConvertPressure(.CrackPressure, .CrackPressureUnits, "psid", -1.0!)

                                        If UnitsExist(.BlowdownPressureUnits) Then .PrBlowdownDiff = ConvertPressure(.BlowdownPressure, .BlowdownPressureUnits, "psid", -1.0!)

                                        If UnitsExist(.OverPressureUnits) Then .PrOverpressureDiff = ConvertPressure(.OverPressure, .OverPressureUnits, "psid", -1.0!)
                                    End If
                            End Select
                        End If

                        'PMIN - initialize to the pressure loss table
                        If UnitsExist(.BackPressureUnits) Then

                            ' P_Exit is written only for table-driven valves. For the specify
                            ' type, it keeps whatever value it already had.
                            Select Case (.CrackPressureType)
                                Case crValveTypesEnum.crValveTypeSpecify
                                Case crValveTypesEnum.crValveTypeTable
                                    P_Exit(JctTypeLoop) = ConvertPressure(.BackPressure, .BackPressureUnits, "", -1.0!)
                            End Select

                            'initialize the output pressure other option is done in the solver if it is not table driven and it is open
                            If .ValveType = CJctReliefValve.ReliefValveType.rvValveType2 AndAlso (JctObj(JctTypeLoop).SpecialConditionSolver = 2 Or .ValveState = ReliefValveState.rvValveStateClosed) Then 'if valve

                                ' Only the stagnation pressure is set here, and only for type 2
                                ' valves that are closed or have special condition 2.
                                JctObj(JctTypeLoop).OutputPressureStag = P_Exit(JctTypeLoop)

                            End If

                        End If
                    End With

                Case JunctionType.Tank ' Tank TNK junction
                    With JctObj(JctTypeLoop).JTank

                        'Save the new Mixing Tank Properties after each pipe flow
                        'changes  (12-18-2000) fix bug 1359 balance conc flag set even when concentration is fixed val

                        If SetPressureTemperature Then
                            JctObj(JctTypeLoop).OutputPressureStag = ConvertPressure(.SurfacePressure, .SurfacePressureUnits, "psia", -1.0!)
                            JctObj(JctTypeLoop).OutputPressureStatic = JctObj(JctTypeLoop).OutputPressureStag
                        End If

                        If (IsHeatTransferModeled() And SetPressureTemperature) Then
                            JctObj(JctTypeLoop).OutputTemperatureStag = ConvertTemperature(.Temperature, .TemperatureUnits, "")
                            JctObj(JctTypeLoop).OutputTemperatureStag = TemperatureLimit(JctObj(JctTypeLoop).OutputTemperatureStag)
                            JctObj(JctTypeLoop).OutputTemperatureStatic = JctObj(JctTypeLoop).OutputTemperatureStag
                        End If

                        ' The tank balance flag follows the same rule: it is set to True and never
                        ' cleared here.
                        If (.BalanceConcentration = True) Then SpecialBalanceConcentration(JctTypeLoop) = True 'balance
                        ChempakSetupJctFluid(JctTypeLoop, .FluidName)

                    End With

                Case JunctionType.TankVolumeHgt 'Tank with volume elevation curve, determined in solver

                Case JunctionType.Spray 'Spray junction
                    With JctObj(JctTypeLoop).JSpray
                        If UnitsExist(.ExitPressureUnits) Then
                            ' The spray exit pressure is stored in P_Exit, and without units it is
                            ' zero. The output pressure below is copied from it, so this must come
                            ' first.
                            P_Exit(JctTypeLoop) = ConvertExitValueToPressure(JctTypeLoop, .ExitPressureType, .ExitPressure, .ExitPressureUnits, 2) 'psia.  temps are s and ts
                        Else
                            P_Exit(JctTypeLoop) = 0.0# 'psia
                        End If


                        If (IsHeatTransferModeled() And SetPressureTemperature) Then
                            JctObj(JctTypeLoop).OutputTemperatureStag = ConvertTemperature(.ExitTemperature, .ExitTemperatureUnits, "")
                            JctObj(JctTypeLoop).OutputTemperatureStag = TemperatureLimit(JctObj(JctTypeLoop).OutputTemperatureStag)
                            JctObj(JctTypeLoop).OutputTemperatureStatic = JctObj(JctTypeLoop).OutputTemperatureStag
                        End If

                        If SetPressureTemperature Then
                            JctObj(JctTypeLoop).OutputPressureStag = P_Exit(JctTypeLoop)
                            JctObj(JctTypeLoop).OutputPressureStatic = JctObj(JctTypeLoop).OutputPressureStag
                        End If

                    End With


                Case JunctionType.Tee 'Tee

                Case JunctionType.GeneralPen 'General penetration

                Case JunctionType.PipePen 'pipe penetration

                Case JunctionType.ValveL 'Valve
                    With JctObj(JctTypeLoop).JValve

                        If (IsHeatTransferModeled() And Is_Exit_Type(JctTypeLoop) And SetPressureTemperature) Then
                            JctObj(JctTypeLoop).OutputTemperatureStag = ConvertTemperature(.BackTemperature, .BackTemperatureUnits, "")
                            JctObj(JctTypeLoop).OutputTemperatureStag = TemperatureLimit(JctObj(JctTypeLoop).OutputTemperatureStag)
                            JctObj(JctTypeLoop).OutputTemperatureStatic = JctObj(JctTypeLoop).OutputTemperatureStag
                        End If

                        ' Unlike the temperature above, the valve back pressure does not depend on
                        ' heat transfer being modeled.
                        If Is_Exit_Type(JctTypeLoop) And SetPressureTemperature Then
                            JctObj(JctTypeLoop).OutputPressureStag = ConvertPressure(.BackPressure, .BackPressureUnits, "psia", -1.0!)
                            JctObj(JctTypeLoop).OutputPressureStatic = JctObj(JctTypeLoop).OutputPressureStag
                        End If

                    End With

                Case JunctionType.None 'blank

                Case JunctionType.PowerSupply 'Electrical Power Supply (With cable OCPD at the start)

                Case JunctionType.DistBus  'Electrical Distribution Bus (w/3 breakers to other busses)


            End Select

            'Blank junctions and source junctions have a pre-specified flow rate
            'Setting the flow to zero

            Select Case JctObj(JctTypeLoop).ModelStatus
                ' This runs after the type switch, so it overrides any flow set above. Blank,
                ' source and melt junctions always end with zero flow, whatever their type branch
                ' assigned.
                Case 1 ' Blank junction
                    JctObj(JctTypeLoop).FlowJct = 0.0#
                Case 3, 4 ' Source junction or melt, set the flow to zero

                    JctObj(JctTypeLoop).FlowJct = 0.0#


            End Select
        Next JctTypeLoop

    End Sub

#End Region

End Module
