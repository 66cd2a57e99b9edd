' Fills the program's preference structures with their default values: output column lists and
' display options, general parameter preferences, system fluid properties, solver controls and
' preferred units. LoadOutputPrefDefaults builds each output table's display order from the
' AppDefault ranks in the shared output parameter arrays. It takes default units from
' ParameterData.UnitSystem, so the unit preferences need to be in place before it runs.
' LoadParamPrefDefaults reads PreferredUnits(0) and LoadSolutionCtrlPrefDefaults copies
' PressureType and FlowType, so their results depend on what earlier loads left in ParameterData.
' LoadSysDataDefaults calls LoadSystemDataATKFPrefDefaults, which in turn uses
' GetNonNewtonianJctApplyDefault to build a junction-type bit mask.
Option Compare Text
Option Strict Off
Option Explicit On

Imports ArrowV8app
Imports ArrowInput


Partial Module COMPDATA

    'output

    'object output params and display options

#Region "Defaults"

    ''' <summary>
    ''' Builds default display lists for the output tables selected by OutputType. objtypeBoth
    ''' selects every table and, with LoadGeneral left True, also resets the general output options
    ''' at the end. Any other OutputType value rebuilds only its own table, though the cost report
    ''' default is set on every call. Each table uses the same two passes: the first places each
    ''' shown parameter into Order at its AppDefault rank, and the second compacts those ranks into
    ''' a 1-based list, so ranks 1, 3 and 4 become list entries 1, 2 and 3.
    ''' </summary>
    Friend Sub LoadOutputPrefDefaults(ByRef LocalUDT As OutputStyle, Optional ByRef OutputType As objtypesEnum = objtypesEnum.objtypeBoth, Optional ByRef LoadGeneral As Boolean = True)
        Dim FoundCount As Integer
        Dim OutputParam As COutputParam
        Dim Order() As Integer
        Dim UnitsList() As String
        Dim i As Integer
        Dim HeaderColor As System.Drawing.Color
        Dim FixedColColor As System.Drawing.Color

        If OutputType = objtypesEnum.objtypeBoth Or OutputType = objtypesEnum.objtypePipe Then

            ' FoundCount first counts the qualifying parameters so DisplayOrderPipe can be sized;
            ' it is reset and recounted in the second pass.
            FoundCount = 0
            ' ReDim gives fresh zeroed arrays indexed 0 to MAX_PIPE_OUTPUT. An Order slot left at
            ' 0 means no parameter claimed that rank, and index 0 is never used as a rank.
            ReDim Order(MAX_PIPE_OUTPUT)
            ReDim UnitsList(MAX_PIPE_OUTPUT)

            'how many do we show
            For i = 1 To MAX_PIPE_OUTPUT
                With PipeOutputParams(i)
                    ' Only parameters with a positive AppDefault rank and a non-negative
                    ' DisplayStatus are shown by default. The rank must not exceed MAX_PIPE_OUTPUT
                    ' or the Order write falls outside the array. If two parameters share a rank,
                    ' the later index overwrites the earlier one in Order while FoundCount still
                    ' counts both, so the list is sized one entry larger than it is filled.
                    If .AppDefault > 0 And .DisplayStatus >= 0 Then
                        FoundCount = FoundCount + 1
                        Order(.AppDefault) = i
                        If .UsesUnits Then
                            ' Units are stored by rank, not by parameter index, so they line up
                            ' with Order in the second pass; the default units follow the current
                            ' ParameterData.UnitSystem.
                            UnitsList(.AppDefault) = UNITS.GetDefaultUnits(.UnitType, ParameterData.UnitSystem, False)
                        Else
                            ' Parameters without units get the literal text None rather than an
                            ' empty string.
                            UnitsList(.AppDefault) = "None"
                        End If
                    End If
                End With
            Next

            'load the list
            ReDim LocalUDT.DisplayOrderPipe(FoundCount)
            ' The second pass walks the ranks in ascending order, so list position follows rank
            ' with any gaps removed; element 0 of the list is left unused.
            FoundCount = 0
            For i = 1 To MAX_PIPE_OUTPUT
                If Order(i) > 0 Then
                    FoundCount = FoundCount + 1
                    LocalUDT.DisplayOrderPipe(FoundCount).ParamID = Order(i)
                    LocalUDT.DisplayOrderPipe(FoundCount).OutputDisplayUnits = UnitsList(i)
                    LocalUDT.DisplayOrderPipe(FoundCount).GridColumn = 0
                End If
            Next

            ' The stored count is the number of filled entries, not the first-pass count.
            LocalUDT.NumPipeParamsUsed = FoundCount
            ' Called only after the list and its count are final, passing the shared
            ' PipeOutputParams table together with the new order.
            SetOutputParamDisplayStatus(PipeOutputParams, MAX_PIPE_OUTPUT, LocalUDT.DisplayOrderPipe, LocalUDT.NumPipeParamsUsed)
        End If

        ' The junction table repeats the pipe logic step for step, but reads each entry through
        ' OutputParam instead of a With on the array element.
        If OutputType = objtypesEnum.objtypeBoth Or OutputType = objtypesEnum.objtypeJct Then

            FoundCount = 0
            ReDim Order(MAX_JCT_OUTPUT)
            ReDim UnitsList(MAX_JCT_OUTPUT)

            'how many do we show
            For i = 1 To MAX_JCT_OUTPUT
                OutputParam = JctOutputParams(i)
                With OutputParam
                    If .AppDefault > 0 And .DisplayStatus >= 0 Then
                        FoundCount = FoundCount + 1
                        Order(.AppDefault) = i
                        If .UsesUnits Then
                            UnitsList(.AppDefault) = UNITS.GetDefaultUnits(.UnitType, ParameterData.UnitSystem, False)
                        Else
                            UnitsList(.AppDefault) = "None"
                        End If
                    End If
                End With
                ' Clearing OutputParam drops this loop's reference to the array entry before the
                ' next index.
                OutputParam = Nothing
            Next

            'load the list
            ReDim LocalUDT.DisplayOrderJct(FoundCount)
            FoundCount = 0
            For i = 1 To MAX_JCT_OUTPUT
                If Order(i) > 0 Then
                    FoundCount = FoundCount + 1
                    LocalUDT.DisplayOrderJct(FoundCount).ParamID = Order(i)
                    LocalUDT.DisplayOrderJct(FoundCount).OutputDisplayUnits = UnitsList(i)
                    LocalUDT.DisplayOrderJct(FoundCount).GridColumn = 0
                End If
            Next

            LocalUDT.NumJctParamsUsed = FoundCount
            SetOutputParamDisplayStatus(JctOutputParams, MAX_JCT_OUTPUT, LocalUDT.DisplayOrderJct, LocalUDT.NumJctParamsUsed)
        End If

        ' The pump summary table is built by the same rank-then-compact passes, against
        ' PumpSumOutputParams and MAX_PUMPSUM_OUTPUT.
        If OutputType = objtypesEnum.objtypeBoth Or OutputType = objtypesEnum.objtypePumpSummary Then

            FoundCount = 0
            ReDim Order(MAX_PUMPSUM_OUTPUT)
            ReDim UnitsList(MAX_PUMPSUM_OUTPUT)

            'how many do we show
            For i = 1 To MAX_PUMPSUM_OUTPUT
                OutputParam = PumpSumOutputParams(i)
                With OutputParam
                    If .AppDefault > 0 And .DisplayStatus >= 0 Then
                        FoundCount = FoundCount + 1
                        Order(.AppDefault) = i
                        If .UsesUnits Then
                            UnitsList(.AppDefault) = UNITS.GetDefaultUnits(.UnitType, ParameterData.UnitSystem, False)
                        Else
                            UnitsList(.AppDefault) = "None"
                        End If
                    End If
                End With
                OutputParam = Nothing
            Next

            'load the list
            ReDim LocalUDT.DisplayOrderPumpSum(FoundCount)
            FoundCount = 0
            For i = 1 To MAX_PUMPSUM_OUTPUT
                If Order(i) > 0 Then
                    FoundCount = FoundCount + 1
                    LocalUDT.DisplayOrderPumpSum(FoundCount).ParamID = Order(i)
                    LocalUDT.DisplayOrderPumpSum(FoundCount).OutputDisplayUnits = UnitsList(i)
                    LocalUDT.DisplayOrderPumpSum(FoundCount).GridColumn = 0
                End If
            Next

            LocalUDT.NumPumpSumParamsUsed = FoundCount
            SetOutputParamDisplayStatus(PumpSumOutputParams, MAX_PUMPSUM_OUTPUT, LocalUDT.DisplayOrderPumpSum, LocalUDT.NumPumpSumParamsUsed)
        End If

        ' The valve summary table is built by the same two passes, against ValveSumOutputParams
        ' and MAX_VALVESUM_OUTPUT.
        If OutputType = objtypesEnum.objtypeBoth Or OutputType = objtypesEnum.objtypeValveSummary Then

            FoundCount = 0
            ReDim Order(MAX_VALVESUM_OUTPUT)
            ReDim UnitsList(MAX_VALVESUM_OUTPUT)

            'how many do we show
            For i = 1 To MAX_VALVESUM_OUTPUT
                OutputParam = ValveSumOutputParams(i)
                With OutputParam
                    If .AppDefault > 0 And .DisplayStatus >= 0 Then
                        FoundCount = FoundCount + 1
                        Order(.AppDefault) = i
                        If .UsesUnits Then
                            UnitsList(.AppDefault) = UNITS.GetDefaultUnits(.UnitType, ParameterData.UnitSystem, False)
                        Else
                            UnitsList(.AppDefault) = "None"
                        End If
                    End If
                End With
                OutputParam = Nothing
            Next

            'load the list
            ReDim LocalUDT.DisplayOrderValveSum(FoundCount)
            FoundCount = 0
            For i = 1 To MAX_VALVESUM_OUTPUT
                If Order(i) > 0 Then
                    FoundCount = FoundCount + 1
                    LocalUDT.DisplayOrderValveSum(FoundCount).ParamID = Order(i)
                    LocalUDT.DisplayOrderValveSum(FoundCount).OutputDisplayUnits = UnitsList(i)
                    LocalUDT.DisplayOrderValveSum(FoundCount).GridColumn = 0
                End If
            Next

            LocalUDT.NumValveSumParamsUsed = FoundCount
            SetOutputParamDisplayStatus(ValveSumOutputParams, MAX_VALVESUM_OUTPUT, LocalUDT.DisplayOrderValveSum, LocalUDT.NumValveSumParamsUsed)
        End If

        ' The HexSum table is built by the same two passes, against HexSumOutputParams and
        ' MAX_HEXSUM_OUTPUT.
        If OutputType = objtypesEnum.objtypeBoth Or OutputType = objtypesEnum.objtypeHexSummary Then

            FoundCount = 0
            ReDim Order(MAX_HEXSUM_OUTPUT)
            ReDim UnitsList(MAX_HEXSUM_OUTPUT)

            'how many do we show
            For i = 1 To MAX_HEXSUM_OUTPUT
                OutputParam = HexSumOutputParams(i)
                With OutputParam
                    If .AppDefault > 0 And .DisplayStatus >= 0 Then
                        FoundCount = FoundCount + 1
                        Order(.AppDefault) = i
                        If .UsesUnits Then
                            UnitsList(.AppDefault) = UNITS.GetDefaultUnits(.UnitType, ParameterData.UnitSystem, False)
                        Else
                            UnitsList(.AppDefault) = "None"
                        End If
                    End If
                End With
                OutputParam = Nothing
            Next

            'load the list
            ReDim LocalUDT.DisplayOrderHexSum(FoundCount)
            FoundCount = 0
            For i = 1 To MAX_HEXSUM_OUTPUT
                If Order(i) > 0 Then
                    FoundCount = FoundCount + 1
                    LocalUDT.DisplayOrderHexSum(FoundCount).ParamID = Order(i)
                    LocalUDT.DisplayOrderHexSum(FoundCount).OutputDisplayUnits = UnitsList(i)
                    LocalUDT.DisplayOrderHexSum(FoundCount).GridColumn = 0
                End If
            Next

            LocalUDT.NumHexSumParamsUsed = FoundCount
            SetOutputParamDisplayStatus(HexSumOutputParams, MAX_HEXSUM_OUTPUT, LocalUDT.DisplayOrderHexSum, LocalUDT.NumHexSumParamsUsed)
        End If

        ' The tank summary table is built by the same two passes, against TankSumOutputParams and
        ' MAX_TANKSUM_OUTPUT.
        If OutputType = objtypesEnum.objtypeBoth Or OutputType = objtypesEnum.objtypeTankSummary Then

            FoundCount = 0
            ReDim Order(MAX_TANKSUM_OUTPUT)
            ReDim UnitsList(MAX_TANKSUM_OUTPUT)

            'how many do we show
            For i = 1 To MAX_TANKSUM_OUTPUT
                OutputParam = TankSumOutputParams(i)
                With OutputParam
                    If .AppDefault > 0 And .DisplayStatus >= 0 Then
                        FoundCount = FoundCount + 1
                        Order(.AppDefault) = i
                        If .UsesUnits Then
                            UnitsList(.AppDefault) = UNITS.GetDefaultUnits(.UnitType, ParameterData.UnitSystem, False)
                        Else
                            UnitsList(.AppDefault) = "None"
                        End If
                    End If
                End With
                OutputParam = Nothing
            Next

            'load the list
            ReDim LocalUDT.DisplayOrderTankSum(FoundCount)
            FoundCount = 0
            For i = 1 To MAX_TANKSUM_OUTPUT
                If Order(i) > 0 Then
                    FoundCount = FoundCount + 1
                    LocalUDT.DisplayOrderTankSum(FoundCount).ParamID = Order(i)
                    LocalUDT.DisplayOrderTankSum(FoundCount).OutputDisplayUnits = UnitsList(i)
                    LocalUDT.DisplayOrderTankSum(FoundCount).GridColumn = 0
                End If
            Next

            LocalUDT.NumTankSumParamsUsed = FoundCount
            SetOutputParamDisplayStatus(TankSumOutputParams, MAX_TANKSUM_OUTPUT, LocalUDT.DisplayOrderTankSum, LocalUDT.NumTankSumParamsUsed)
        End If

        ' The PipeOpt table is built by the same two passes, against PipeOptOutputParams and
        ' MAX_PIPEOPT_OUTPUT.
        If OutputType = objtypesEnum.objtypeBoth Or OutputType = objtypesEnum.objtypePipeOptOutput Then

            FoundCount = 0
            ReDim Order(MAX_PIPEOPT_OUTPUT)
            ReDim UnitsList(MAX_PIPEOPT_OUTPUT)

            'how many do we show
            For i = 1 To MAX_PIPEOPT_OUTPUT
                OutputParam = PipeOptOutputParams(i)
                With OutputParam
                    If .AppDefault > 0 And .DisplayStatus >= 0 Then
                        FoundCount = FoundCount + 1
                        Order(.AppDefault) = i
                        If .UsesUnits Then
                            UnitsList(.AppDefault) = UNITS.GetDefaultUnits(.UnitType, ParameterData.UnitSystem, False)
                        Else
                            UnitsList(.AppDefault) = "None"
                        End If
                    End If
                End With
                OutputParam = Nothing
            Next

            'load the list
            ReDim LocalUDT.DisplayOrderPipeOpt(FoundCount)
            FoundCount = 0
            For i = 1 To MAX_PIPEOPT_OUTPUT
                If Order(i) > 0 Then
                    FoundCount = FoundCount + 1
                    LocalUDT.DisplayOrderPipeOpt(FoundCount).ParamID = Order(i)
                    LocalUDT.DisplayOrderPipeOpt(FoundCount).OutputDisplayUnits = UnitsList(i)
                    LocalUDT.DisplayOrderPipeOpt(FoundCount).GridColumn = 0
                End If
            Next

            LocalUDT.NumPipeOptParamsUsed = FoundCount
            SetOutputParamDisplayStatus(PipeOptOutputParams, MAX_PIPEOPT_OUTPUT, LocalUDT.DisplayOrderPipeOpt, LocalUDT.NumPipeOptParamsUsed)
        End If

        'sets the cost report level based on either the current complexity level or on the specified level
        Optimization.SetCostReportDefault(LocalUDT, -1, 0)


        ' The PipeHT table comes after the cost report call but uses the same two passes, against
        ' PipeHTOutputParams and MAX_PIPEHT_OUTPUT.
        If OutputType = objtypesEnum.objtypeBoth Or OutputType = objtypesEnum.objtypePipeHTOutput Then

            FoundCount = 0
            ReDim Order(MAX_PIPEHT_OUTPUT)
            ReDim UnitsList(MAX_PIPEHT_OUTPUT)

            'how many do we show
            For i = 1 To MAX_PIPEHT_OUTPUT
                OutputParam = PipeHTOutputParams(i)
                With OutputParam
                    If .AppDefault > 0 And .DisplayStatus >= 0 Then
                        FoundCount = FoundCount + 1
                        Order(.AppDefault) = i
                        If .UsesUnits Then
                            UnitsList(.AppDefault) = UNITS.GetDefaultUnits(.UnitType, ParameterData.UnitSystem, False)
                        Else
                            UnitsList(.AppDefault) = "None"
                        End If
                    End If
                End With
                OutputParam = Nothing
            Next

            'load the list
            ReDim LocalUDT.DisplayOrderPipeHT(FoundCount)
            FoundCount = 0
            For i = 1 To MAX_PIPEHT_OUTPUT
                If Order(i) > 0 Then
                    FoundCount = FoundCount + 1
                    LocalUDT.DisplayOrderPipeHT(FoundCount).ParamID = Order(i)
                    LocalUDT.DisplayOrderPipeHT(FoundCount).OutputDisplayUnits = UnitsList(i)
                    LocalUDT.DisplayOrderPipeHT(FoundCount).GridColumn = 0
                End If
            Next

            LocalUDT.NumPipeHTParamsUsed = FoundCount
            SetOutputParamDisplayStatus(PipeHTOutputParams, MAX_PIPEHT_OUTPUT, LocalUDT.DisplayOrderPipeHT, LocalUDT.NumPipeHTParamsUsed)
        End If

        ' The slurry table is the last list built, again by rank and then compacted into
        ' DisplayOrderSlurry.
        If OutputType = objtypesEnum.objtypeBoth Or OutputType = objtypesEnum.objtypeSlurryOutput Then

            FoundCount = 0
            ReDim Order(MAX_SLURRY_OUTPUT)
            ReDim UnitsList(MAX_SLURRY_OUTPUT)

            'how many do we show
            For i = 1 To MAX_SLURRY_OUTPUT
                OutputParam = SlurryOutputParams(i)
                With OutputParam
                    If .AppDefault > 0 And .DisplayStatus >= 0 Then
                        FoundCount = FoundCount + 1
                        Order(.AppDefault) = i
                        If .UsesUnits Then
                            UnitsList(.AppDefault) = UNITS.GetDefaultUnits(.UnitType, ParameterData.UnitSystem, False)
                        Else
                            UnitsList(.AppDefault) = "None"
                        End If
                    End If
                End With
                OutputParam = Nothing
            Next

            'load the list
            ReDim LocalUDT.DisplayOrderSlurry(FoundCount)
            FoundCount = 0
            For i = 1 To MAX_SLURRY_OUTPUT
                If Order(i) > 0 Then
                    FoundCount = FoundCount + 1
                    LocalUDT.DisplayOrderSlurry(FoundCount).ParamID = Order(i)
                    LocalUDT.DisplayOrderSlurry(FoundCount).OutputDisplayUnits = UnitsList(i)
                    LocalUDT.DisplayOrderSlurry(FoundCount).GridColumn = 0
                End If
            Next

            LocalUDT.NumSlurryParamsUsed = FoundCount
            SetOutputParamDisplayStatus(SlurryOutputParams, MAX_SLURRY_OUTPUT, LocalUDT.DisplayOrderSlurry, LocalUDT.NumSlurryParamsUsed)
        End If

        'does generic things-only used when totals are doing
        If OutputType = objtypesEnum.objtypeBoth And LoadGeneral Then

            ' These general settings run only for objtypeBoth with LoadGeneral True. A caller
            ' refreshing one table, or passing LoadGeneral False, keeps its existing digits,
            ' title, colours and other options.
            LocalUDT.Digits = 4
            LocalUDT.DecAlign = 0
            LocalUDT.Limit = 6
            LocalUDT.Exponential = 0
            LocalUDT.DecAlign = 0
            LocalUDT.OutputToPrinter = 0
            LocalUDT.OutputToFile = 0
            LocalUDT.AutoTransfer = 0
            LocalUDT.XferValveState = 0
            LocalUDT.TimeFormat = "None"
            LocalUDT.SaveModel = 0
            LocalUDT.WrapHeaders = BooleanConstants.BC_TRUE

            ' TimeFormat uses the transient time step units when UnitsExist accepts them and
            ' otherwise falls back to the preferred time units, so the None set above is always
            ' replaced.
            If UnitsExist(TransientControl.TimeStepUnits) Then
                LocalUDT.TimeFormat = TransientControl.TimeStepUnits
            Else
                LocalUDT.TimeFormat = ParameterData.PreferredUnits(TIME_UNIT_LOCATION)
            End If

            ' The title comes from OUTPUT.GetDefaultTitle at call time, while OutputReference is
            ' cleared to an empty string.
            LocalUDT.Title = OUTPUT.GetDefaultTitle
            LocalUDT.OutputReference = ""

            LocalUDT.BalanceDetail = 0
            LocalUDT.DetailedOptControls = 0
            ' -1 is the Visual Basic integer form of True, so all five valve kinds are shown by
            ' default.
            LocalUDT.ShowControlValves = -1
            LocalUDT.ShowReliefValves = -1
            LocalUDT.ShowCheckValves = -1
            LocalUDT.ShowRegularValves = -1
            LocalUDT.ShowThreeWayValves = -1

            LocalUDT.DesignAlertReverseColors = False
            ' Design alerts default to black text on yellow, with reversed colours off.
            LocalUDT.DesignAlertBackColor = Color.Yellow
            LocalUDT.DesignAlertForeColor = Color.Black

            LocalUDT.MultiScenDisplay = 0

            ' The header and fixed column colours come back through ByRef locals from
            ' SetGridHeaderColorDefaults at the end of this module, so both defaults are set in
            ' one place.
            Call SetGridHeaderColorDefaults(HeaderColor, FixedColColor)
            LocalUDT.HeaderColor = HeaderColor
            LocalUDT.FixedColColor = FixedColColor
            LocalUDT.ShowGridsBW = False

            LocalUDT.ShowResultsDiagCol = objShowResultsDiagCol.objInclude

            LocalUDT.NFPAGroupName = "None"

            LocalUDT.MaxMinTransientType = TransientMaxMinSetEnum.transientmaxminsetReverseOrForward

            LocalUDT.MaxMesagesPerJct = -1

            LocalUDT.ForceIncFriction = True
            LocalUDT.ForceIncMomemtum = True
        End If

    End Sub
    ''' <summary>
    ''' Resets the general ParameterData preferences: the pressure and flow type flags, the default
    ''' elevation, design factors of 1 for pumps, junctions, pipes, pipe losses and heat transfer,
    ''' and the remembered last pipe choices.
    ''' </summary>
    Friend Sub LoadParamPrefDefaults()

        ParameterData.PressureType = BooleanConstants.BC_TRUE
        ParameterData.FlowType = BooleanConstants.BC_TRUE
        ParameterData.PowerEffType = BooleanConstants.BC_FALSE
        ParameterData.LossType = BooleanConstants.BC_FALSE
        ParameterData.ElevationSpecified = BooleanConstants.BC_TRUE2
        ParameterData.DefaultElevation = 0
        ' Takes whatever PreferredUnits(0) holds when called, so it reflects the unit defaults
        ' only if LoadUnitPrefDefaults has already filled that array.
        ParameterData.DefaultElevationUnits = ParameterData.PreferredUnits(0)
        ParameterData.TankDefaultUseElevation = BooleanConstants.BC_FALSE
        ParameterData.ControlValveDefaultAlwaysControl = True
        ParameterData.DesignFactorPump = 1.0#
        ParameterData.DesignFactorJct = 1.0#
        ParameterData.DesignFactorPipe = 1.0#
        ParameterData.DesignFactorPipeLosses = 1.0#
        ParameterData.DesignFactorHeatTransfer = 1.0#

        ' -1 is True as an integer, and the remembered and default pipe fields all start as the
        ' text None.
        ParameterData.UseLastPipeAsDefault = -1
        ParameterData.LastMaterial = "None"
        ParameterData.LastSize = "None"
        ParameterData.LastType = "None"
        ParameterData.DefaultMaterial = "None"

        ' Highlight is stored as an Integer converted from GeneralPref.HighlightRequired.
        ParameterData.Highlight = CInt(GeneralPref.HighlightRequired)

    End Sub
    ''' <summary>
    ''' Resets a SystemProperties structure to a state with no project fluids, along with defaults
    ''' for ambient pressure, gravity, slurry, non-Newtonian correction and standard conditions.
    ''' </summary>
    Friend Sub LoadSysDataDefaults(ByRef LocalUDT As SystemProperties)


        ' The fluid count is 0, but ProjectFluid(1) still holds a placeholder user-type fluid
        ' named None, so code that reads slot 1 finds an object; slot 0 is left empty.
        LocalUDT.NumberOfProjectFluids = 0
        ReDim LocalUDT.ProjectFluid(1)
        LocalUDT.ProjectFluid(1) = New CFluid
        LocalUDT.ProjectFluid(1).FluidType = FluidTypeEnum.fluidtypeUser
        LocalUDT.ProjectFluid(1).FluidName = "None"

        LocalUDT.TemperatureUnits = "None"
        LocalUDT.PressureUnits = "None"
        LocalUDT.DensityUnits = "None"
        LocalUDT.ViscosityUnits = "None"
        LocalUDT.BulkModulusUnits = "None"
        LocalUDT.VaporPressureUnits = "None"

        LocalUDT.DatabaseSource = FluidSourceEnum.StandardProgramDatabase
        LocalUDT.InterpolationAccuracy = 2 'hermite
        LocalUDT.StateModel = GlobalMod.StateModelEnum.StateModelRedlichKwong 'set here from lookup later
        LocalUDT.EnthalpyModel = GlobalMod.EnthalpyModelEnum.EnthalpyModelGeneralized
        LocalUDT.GammaAccuracy = 1
        LocalUDT.GammaSource = 0  'flow table
        LocalUDT.GammaUser = 0#
        LocalUDT.CompressibilityFactorUser = 0#
        LocalUDT.SonicSpeedAccuracy = 2 'hermite
        LocalUDT.FractionUnitsType = FractionUnitTypeEnum.fractionunitFraction

        LocalUDT.AmbientPressure = 1#
        LocalUDT.AmbientPressureUnits = "atm"
        LocalUDT.AmbientPressureVariation = GlobalMod.AmbientPressureVariationEnum.ConstantPressure
        LocalUDT.AmbientPressSubZeroDensityUnits = "None"
        LocalUDT.AmbientPressureTable = New CRawDataSet
        ' Derived only after the pressure and its units are set: 1 atm converts to about 14.696
        ' psia, the same figure used for STPPressure below.
        LocalUDT.PAmbientPSIA = ConvertPressure(LocalUDT.AmbientPressure, LocalUDT.AmbientPressureUnits, "psia", -1)
        LocalUDT.AmbientPressSubZeroDenity_Lbm_p_ft3 = 0.0#

        LocalUDT.AccelerationSource = 0
        LocalUDT.Gravity = 1.0#  'used with user defined acceleration

        'slurry setup
        LocalUDT.SlurryType = GlobalMod.slrSlurryTypeEnum.slurrytypeNotSet
        LocalUDT.SlurryCalcMethod = GlobalMod.slurrycalcEnum.slurrycalcDetailed
        ' The lower and upper transition values of 2300 and 4000 bound the laminar-to-turbulent
        ' range used with slurry settings.
        LocalUDT.ReTransLam = 2300
        LocalUDT.ReTransTurb = 4000

        ' The old viscosity model reference is dropped and a new CViscosityModel is created, so
        ' this structure gets its own model object, which starts with no viscosity model set.
        LocalUDT.ViscosityData = Nothing
        LocalUDT.ViscosityData = New CViscosityModel
        LocalUDT.ViscosityData.ViscosityModel = GlobalMod.slrViscosityModelEnum.slurryViscNotSet

        ' A ComplexityLevel of 100 or above defaults the non-Newtonian K correction method to
        ' none, and lower levels default to ATKF; the ATKF bit masks loaded next are filled either
        ' way.
        If ComplexityLevel >= 100 Then
            LocalUDT.KCorrectForNonnewtonianMethod = kcorrectTypeEnum.kcorrectNone
        Else
            LocalUDT.KCorrectForNonnewtonianMethod = kcorrectTypeEnum.kcorrectATKF
        End If
        Call LoadSystemDataATKFPrefDefaults(LocalUDT)

        LocalUDT.AltLossFactorMethod = GlobalMod.alternateLossMethodEnum.alternateLossMethodNone

        LocalUDT.ChempakPhase = 0 '1= liquid only, 2 = vapor only, 0 = check for flash liquid vapor

        ' Standard conditions default to 60 deg. F and 14.696 psia, stored with those unit names.
        LocalUDT.STPTemperature = 60
        LocalUDT.STPTemperatureUnits = "deg. F"
        LocalUDT.STPPressure = 14.696
        LocalUDT.STPPressureUnits = "psia"

    End Sub
    ''' <summary>
    ''' Returns a bit mask of the junction types to which the non-Newtonian correction applies by
    ''' default. Each type from 1 to 29 that IsJctTypeValidForApp accepts is passed to PutBit unless
    ''' it is one of the 17 listed exclusions. At most types 1 to 7, 16, 21, 24, 26 and 29
    ''' contribute, 12 in all.
    ''' </summary>
    Friend Function GetNonNewtonianJctApplyDefault() As Integer

        'the default logic is: K-P-D, Ball, Orifice, Butterfly, four regular valves, all pump types, round and sq. tanks, and relief valves-duh!

        Dim JctType As Integer
        ' The mask starts at 0, so if no qualifying type is valid for the application the result
        ' is 0.
        Dim IntPt As Integer = 0

        For JctType = 1 To 29
            If IsJctTypeValidForApp(JctType) Then
                Select Case JctType
                    ' The empty Case arms skip these types; only Case Else adds a bit.
                    Case 8, 10, 12, 13, 14, 15, 17, 20, 27
                    Case 11, 18, 19
                    Case 22, 23, 25
                    Case 28
                    Case 9
                    Case Else
                        Call PutBit(1, JctType, IntPt)
                End Select
            End If
        Next JctType

        GetNonNewtonianJctApplyDefault = IntPt

    End Function
    ''' <summary>
    ''' Resets the solver controls in a SolutionInfo: tolerances, relaxation, iteration limits,
    ''' thermal sectioning and the temperature and pressure limit fields.
    ''' </summary>
    Friend Sub LoadSolutionCtrlPrefDefaults(ByRef LocalUDT As SolutionInfo)

        LocalUDT.MatrixMethod = 0  'supernodal
        LocalUDT.MaxIterBetweenFlowChangeLowering = 100 'fixed value

        LocalUDT.PressureType = BooleanConstants.BC_TRUE
        ' AbsPressureType and, below, AbsFlowType copy the current ParameterData flags, so they
        ' follow LoadParamPrefDefaults or loaded preferences rather than a fixed value set here.
        LocalUDT.AbsPressureType = ParameterData.PressureType
        ' The relative pressure, temperature or enthalpy, flow and concentration tolerances all
        ' start at 0.0001, with units left as None.
        LocalUDT.RelPressure = 0.0001
        LocalUDT.PressureUnits = "None"
        LocalUDT.UseExhaustivePressureTolerance = True


        'sets temp or enthalpy type
        LocalUDT.TemperatureEnthalpyType = 1 'boolean convert to true
        LocalUDT.RelTemperatureEnthalpy = 0.0001
        LocalUDT.TemperatureEnthalpyUnits = "None"

        LocalUDT.FlowType = BooleanConstants.BC_TRUE
        LocalUDT.AbsFlowType = ParameterData.FlowType
        LocalUDT.RelFlow = 0.0001
        LocalUDT.FlowUnits = "None"

        LocalUDT.ConcentrationType = BooleanConstants.BC_TRUE
        LocalUDT.RelConcentration = 0.0001
        LocalUDT.ConcentrationUnits = "None"

        LocalUDT.RelaxationType = 0
        LocalUDT.FlowRelaxation = 1.0#
        LocalUDT.PressureRelaxation = 1.0#

        ' When IsAutomatedSizingUsedAny returns True, the run allows 1,000,000 iterations and
        ' stops after 200 without progress. Otherwise it allows 50,000 iterations with a
        ' non-progress limit of 100,000,000, which is larger than that cap, so the overall
        ' iteration cap is always reached first.
        If IsAutomatedSizingUsedAny() Then
            LocalUDT.MaxIterations = 1000000
            LocalUDT.SolverNonProgressIterations = 200
        Else
            LocalUDT.MaxIterations = 50000
            LocalUDT.SolverNonProgressIterations = 100000000
        End If

        LocalUDT.KeepHistory = 0  'no
        LocalUDT.EnergyBalance = True
        LocalUDT.FlowBalance = True
        LocalUDT.ConcentrationBalance = True

        LocalUDT.Max_Local_Iterations = 500
        LocalUDT.MaxLocalIterationRetries = 3

        LocalUDT.NumInternalSectionsForSimpliedMethods = 10
        LocalUDT.ToleranceOnLocalIteration = 50.0!

        LocalUDT.SolutionMethod = 5  'full thermohydraulic
        LocalUDT.MachSize = 0.01 'limit for this is 0.1 for the max.

        LocalUDT.LengthSegments = 2.0#
        LocalUDT.LengthSegmentUnits = "None"
        LocalUDT.IsothermalTemperatureUnits = "None"
        LocalUDT.IsothermalTemperature = 0
        LocalUDT.UsePipeIsothermalWhenAvailable = False

        LocalUDT.UseLumpedMethodToInitialize = False

        LocalUDT.MaxMinTemperatureLimitUnits = "None"
        LocalUDT.MaxTemperatureLimit = -10000
        LocalUDT.MinTemperatureLimit = -10000
        LocalUDT.MaxMinPressureLimitUnits = "None"
        LocalUDT.MaxPressureLimit = -10000
        LocalUDT.MinPressureLimit = -10000

        LocalUDT.VsmMultiplier = 2.0

        ' Pipes and HEX entries both default to 10 thermal sections, matching the 10 internal
        ' sections set above for the simplified methods.
        LocalUDT.NumPipeThermSections = 10
        LocalUDT.NumHEXThermSections = 10

        LocalUDT.CheckRelaxResistance = True
        LocalUDT.ResistanceTol = 0.001

        LocalUDT.DisableEnthalpyMatchLogic = False

        LocalUDT.UseImprovedStagStaticMethod = False

        LocalUDT.PressureMinAllowed = 0.0001
    End Sub
    ''' <summary>
    ''' Fills the ATKF bit-mask fields of a SystemProperties structure. KCorrectForNonnewtonian is
    ''' reset to 0 and then given bits for the three pump junction types and the gravity level valve
    ''' type. KCorrectForNonnewtonianJctsUsed takes the application-dependent mask from
    ''' GetNonNewtonianJctApplyDefault.
    ''' </summary>
    Friend Sub LoadSystemDataATKFPrefDefaults(ByRef LocalUDT As SystemProperties)

        ' Zeroing first means the mask starts empty before the four PutBit calls that follow.
        LocalUDT.KCorrectForNonnewtonian = 0  'used for turbulent zone and regular incoupling

        Call PutBit(CInteger(ToSTR(1)), _
            JctTypeEnum.branchflowknownPump, _
            LocalUDT.KCorrectForNonnewtonian)
        Call PutBit(CInteger(ToSTR(1)), _
            JctTypeEnum.branchPumpSum, _
            LocalUDT.KCorrectForNonnewtonian)
        Call PutBit(CInteger(ToSTR(1)), _
            JctTypeEnum.branchflowknownPumpmult, _
            LocalUDT.KCorrectForNonnewtonian)
        Call PutBit(CInteger(ToSTR(1)), JctTypeEnum.GravityLevelVlv, _
            LocalUDT.KCorrectForNonnewtonian)


        ' The value depends on IsJctTypeValidForApp, so the mask can differ between applications.
        LocalUDT.KCorrectForNonnewtonianJctsUsed = GetNonNewtonianJctApplyDefault()
        LocalUDT.UseATKFInTurbulent = False

        LocalUDT.ATKFMethod = ATKFMethodEnum.atkfImproved

    End Sub
#End Region

#Region "Unit Defaults"
    ''' <summary>
    ''' Resets the unit preferences to the British system with US defaults, the complete unit filter
    ''' and an empty industry list, then refills the preferred units table.
    ''' </summary>
    Friend Sub LoadUnitPrefDefaults()

        Dim Index As Integer

        ParameterData.UnitSystem = 0  'British
        ParameterData.SIDefault = False 'US is the default

        ParameterData.UnitFilter = UNITS.unitcommonlevelEnum.unitcommonlevelComplete 'all
        ParameterData.UnitIndustries = New System.Collections.Generic.List(Of Integer)

        ' Fills indexes 0 to 43, 44 entries in all, so PreferredUnits must have at least that
        ' upper bound. Each entry comes from GetDefaultUnits for the system just set, which is why
        ' this loop runs after UnitSystem and SIDefault are assigned.
        For Index = 0 To 43
            ParameterData.PreferredUnits(Index) = UNITS.GetDefaultUnits(Index, ParameterData.UnitSystem, ParameterData.SIDefault)
        Next Index

    End Sub
#End Region

    ''' <summary>
    ''' The default grid header and fixed column colours for the output and model data grids: the
    ''' control colour that fixed grid cells take (RENVEVIAGrid's BackColorFixed).
    ''' </summary>
    Friend Sub SetGridHeaderColorDefaults(ByRef HeaderColor As Color, ByRef FixedColColor As Color)
        ' Both colours take the system control colour, so they follow the user's Windows colour
        ' scheme rather than a fixed value.
        HeaderColor = SystemColors.Control
        FixedColColor = SystemColors.Control
    End Sub

End Module
