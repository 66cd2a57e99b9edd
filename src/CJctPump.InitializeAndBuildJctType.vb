' Sets a pump junction's default inputs, resets its per-event transient curves, copies solver
' results into control-point fields, and writes the pump's settings out as one comma-delimited
' string. InitializeJctType fills the scalar fields and creates the motor, VFD, four-quadrant and
' two transient data sets. BuildJctTypeData later reads all of these objects, so it expects them
' to exist. ClearAllTransientData works on the same two-slot transient array, and the event arrays
' are also indexed 0 and 1. Fields in the output are positional, so the order of the Append calls
' is the format that the reader depends on.
Imports System.Text

Partial Friend Class CJctPump
    Inherits CProcessComponent

#Region "Public Methods"

    ''' <summary>
    ''' Index selects a slot in the transient array, which InitializeJctType fills at 0 and 1. With
    ''' TerminateObject the slot becomes Nothing. A later BuildJctTypeData call with
    ''' CustomJctDataOnly False then fails on that slot, logs the error and returns Nothing.
    ''' </summary>
    Public Sub ClearAllTransientData(ByRef Index As Integer, Optional ByRef TerminateObject As Boolean = False)
        If TerminateObject Then
            mvarTransientData(Index) = Nothing
        Else
            ' Keeps the existing object and returns it to the state InitializeJctType gives it: no
            ' points, one Y group, time as X units and "None" as Y units.
            With mvarTransientData(Index)
                .ClearAllXYData()
                .ResetNumYGroups(1)
                .XUnits = COMPDATA.ParameterData.PreferredUnits(UnitsTypeEnum.ufTime)
                .YUnits(1) = "None"
            End With
        End If
    End Sub


    ' Sets default data for this particular component
    Public Sub InitializeJctType(ByRef JctName As String,
                                 ByRef MaxNumPipes As Integer,
                                 ByRef SpcCond As Integer)

        ' In EXE_Mode a failing assignment is skipped and the remaining defaults are still
        ' applied; otherwise the first error ends the method and goes to the caller.
        If EXE_Mode Then On Error Resume Next
        ' The three ByRef parameters are outputs: the caller receives the type name, the pipe
        ' limit and a special condition of 0.
        JctName = JctTypeName
        MaxNumPipes = mvarMaxNumPipes
        SpcCond = 0
        PumpState = PumpStateOptions.JctOperational
        PumpCategory = 0
        PumpType = PumpTypeOptions.LiquidCentrifugal
        DesignFlowHeadUnits = "None"
        Stagnation = 0
        SlurryFlowType = SlurryFlowTypeOptions.StandardFlowRate
        SlurryFlowMultiplier = 1.0#
        SlurryDerateMethod = SlurryDerateMethodOptions.SimilarTerminalVelocity
        SlurryDeratePercentFines = 0.0#
        SlurryDerateImpellerSizeUnits = "None"
        SlurryDerateImpellerSize = 0.0#
        SlurryDerateImpellerLink = 1
        SlurryEffDeratingType = SlurryEffDeratingTypeOptions.DeratingOffIndex
        SlurryEffDeratingValue = 1.0#
        ' These user coefficients default to -1 in single precision and are written out as -1 by
        ' BuildJctTypeData until changed.
        UserPumpCH = -1.0!
        UserPumpCQ = -1.0!
        UserPumpCE = -1.0!
        SubmergedPump = 0
        SubmergedPumpPressureType = PumpDischargePressureOptions.GaugePressureDischarge
        SubmergedPumpPressureUnits = "None"
        SubmergedPumpTemperatureUnits = "None"
        ' Pressure and flow types come from the current parameter settings, and their units are
        ' derived from those types, so the defaults follow the model's preferences rather than
        ' fixed values.
        PressureType = ParameterData.PressureType
        PressureUnits = GetPreferredPressureUnits(PressureType, True)
        FlowType = ParameterData.FlowType
        FlowUnits = GetPreferredFlowUnits(FlowType)
        PowerType = ParameterData.PowerEffType
        PowerUnits = "None"
        CurrentConfig = 0
        ' With zero configurations the configuration loop in BuildJctTypeData writes nothing after
        ' the count field.
        mvarNumConfigs = 0
        RefDensityType = refdensityEnum.NoCorrection
        RefDensityUserUnits = "None"
        RefInletConditionsType = refInletConditionsEnum.ISO
        RefInletStaticPressure = -1.0#
        RefInletStaticPressureUnits = "None"
        RefInletStaticTemperature = -1.0#
        RefInletStaticTemperatureUnits = "None"

        Speed = 1.0#
        ImpellerData = 1001.0#
        ' No seal drags and no current selection (-1), so the serializer writes only the two
        ' header fields for seal drag.
        CurrentSealDrag = -1
        NumSealDrags = 0

        ShaftSizeUnits = "None"
        MaxMinImpellerDiaUnits = "None"
        ControlType = 0
        ControlValue = 0
        ControlUnits = "None"
        ControlPressureStagnation = 1
        ControlIfExceeded = 0
        RemoteJct = 0
        RemoteJctInOut = 1


        ThermalEffType = 0
        ThermalPercentage = 0
        ThermalPercentageUnits = "Percent"

        NumPumps = 0
        mvarOptimizeFlag = 0
        PumpListName = "None"
        LinkData = 0
        ' The constraint names are serialized from mvarNumConstraints, so this reset has to happen
        ' here for the written constraint count to start from this state.
        ClearConstraints()


        NominalEfficiencyUnits = "None"
        NominalNPSHUnits = "None"
        JctCostDBDesc = "NA"

        ' Each call creates new data sets, so any motor or VFD efficiency points held before are
        ' dropped rather than cleared in place.
        mvarMotorEfficiency = New CRawDataSet
        With mvarMotorEfficiency
            .XUnits = "None"
            .YUnits(1) = "None"
        End With
        mvarVFDEfficiency = New CRawDataSet
        With mvarVFDEfficiency
            .XUnits = "None"
            .YUnits(1) = "None"
        End With

        FourQuadSource = 0
        NumAngleIncr = 0
        FourQuadDataAngleType = 0
        ' The four-quadrant set has two Y groups, and the serializer writes it whether or not
        ' four-quadrant data is in use.
        FourQuadData = New CRawDataSet
        With FourQuadData
            .ResetNumYGroups(2)
            .XUnits = "None"
            .YUnits(1) = "None"
            .YUnits(2) = "None"
        End With

        FourQuadAutomaticSelection = False

        PumpCQ = 1.0#
        PumpCH = 1.0#
        PumpCE = 1.0#
        PumpState = PumpStateOptions.JctOperational
        ViscosityCorrection = ViscosityCorrectionOptions.NoCorrection
        RatedPumpSpeedRPM = 0.0#
        TransientModel = TransientModelOptions.SimpleModel
        Inertia = 0.0#
        InertiaUnits = "None"

        RatedSpeed = -1.0#
        InertiaEstimate_RatedSpeed = -1.0#
        InertiaEstimate_RatedHead = -1.0#
        InertiaEstimate_RatedHeadUnits = "None"
        InertiaEstimate_RatedFlow = -1.0#
        InertiaEstimate_RatedFlowUnits = "None"
        InertiaEstimate_RatedEff = -1.0#
        InertiaEstimate_RatedEffUnits = "None"
        InertiaEstimate_FluidDensity = -1.0#
        InertiaEstimate_FluidDensityUnits = "None"
        InertiaEstimate_UseSystemProperties = True

        ReverseFlowAllowed = -1
        RotationalInertiaType = 1
        PD_FlowrateType = 0
        PD_NumHeads = -1
        PD_SpeedRPM = -1.0#
        PD_PrimeAngleRadiansSolver = 0.0#

        PAT_CurveKnown = True
        PAT_MinFlowrate = -1
        PAT_MinFlowrateUnits = "None"
        PAT_TurbineSpeed = -1#
        PAT_PumpSpeed = -1#

        InertiaEstimate_FlowType = 0
        InertiaEstimate_PressType = 0
        InertiaEstimate_isCustom = False
        InertiaEstimate_NumStages = -1
        InertiaEstimate_ImpellerMax = -1#
        InertiaEstimate_ImpellerActual = -1#
        InertiaEstimate_ImpellerUnits = "None"

        FourQuadEntry_TransformType = 0
        FourQuadEntry_TransformFlowType = 0
        FourQuadEntry_TransformFlow = -1
        FourQuadEntry_TransformPressureType = 0
        FourQuadEntry_TransformPressure = -1
        FourQuadEntry_TransformTestedOP = -1

        PD_Bore = -1
        PD_BoreUnits = "None"
        PD_Stroke = -1
        PD_StrokeUnits = "None"
        PD_RodLength = -1
        PD_RodLengthUnits = "None"

        StartupSpeedType = 0
        SynchronousMotorSpeedRPM = -1

        IntegralCheckValve = False
        CloseVelocity = 0#
        CloseVelocityUnits = "None"
        DeltaPressureType = ParameterData.PressureType
        DeltaPressure = 0#
        DeltaPressureUnits = "None"
        BackwardsRotationAllowed = False

        ' Both slots (0 and 1) are filled. BuildJctTypeData writes event slot 0 and then slot 1
        ' with eight fields each, followed by transient sets 0 and 1, so both must be non-Nothing.
        For i = 0 To 1
            mvarTransientData(i) = New CRawDataSet
            With mvarTransientData(i)
                .ResetNumYGroups(1)
                .XUnits = ParameterData.PreferredUnits(UnitsTypeEnum.ufTime)
                .YUnits(1) = "None"
            End With
            mvarEventParameter(i) = -1
            mvarEventOperator(i) = -1
            mvarEventValueUnits(i) = "None"
            mvarEventFirstLocation(i) = -1
            mvarEventFirstObject(i) = -1
            mvarEventSecondLocation(i) = -1
            mvarEventSecondObject(i) = -1
        Next
        'In versions 5 and earlier, the PctDependentValues setting 
        'determined whether the user was going to enter numbers like
        'H,CH,CP,CE with the following equation:
        'X=C*(w/w)^2+H*(w/w)+P  When the user selected percent, the
        'data was entered for H and percents were computed for C's and P.
        'Setting this flag to True frees the user to enter H,CH,CP,CE in
        'the cell, uncommitted to any convention.

        PctDependentValues = PctDependentValueOptions.UseActualValues
        ' Written out right after PctDependentValues in the non-custom block of BuildJctTypeData.
        TransientSpecialCondition = TransientSpecialConditionOptions.NormalTransientSimulationType

        'Carryover values if any
        mvarRepeatTransient(0) = 0
        ' Both repeat counters start at 0 and are serialized just before AbsoluteTime.
        mvarRepeatTransient(1) = 0
        AbsoluteTime = 0

        Periodic = 0
        ChoppedSine = 0
        Frequency = -1#
        AmplitudeUnits = "None"
        FourQuadRatedConditions = 2
        MinPumpSpeed = -1
        PipingGroup = "None"

        JctHasPipeValues = False
        JctHasRestrictedArea = False

        ' These capability flags are not written by BuildJctTypeData; they are state on the
        ' component itself.
        JctHasConstraints = True
        JctHasEvents = True
        JctHasCostData = True
        JctSupportsSpecialCondition = True
        JctSupportsTransientData = True
        JctSupportsTransientDataInOutfile = False
        JctSupportsReferencePressure = False
        JctDirectionalType = True
        NumTransientOutput = 0
        NumTransientDataTypes = 0

        UpstreamJctForTakeoffCalcs = -1
        DownstreamJctForTakeoffCalcs = -1
        CalcPDAccHead = False
    End Sub


    ''' <summary>
    ''' Has no body, so calling it has no effect on the pump state.
    ''' </summary>
    Public Sub TransientUpdate()
        'Nothing to do here...
    End Sub


    ' Updates the solver control point according to user control
    ' inputs.
    Public Sub UpdateSolverControlPoint()
        ' Copies a solver result into the matching control field by ControlType. For example, with
        ' ControlType 4, mvarPumpControlPressure takes DischargePressureSolver. Types 3–6 all
        ' write the same pressure field. Type 0 (the default from InitializeJctType) and any other
        ' value leave both fields unchanged.
        Select Case ControlType
            Case 1, 2
                ' Sets flow
                mvarPumpControlFlow = PumpFlowSolver
                ' When the flow is being set.
            Case 3, 4
                ' DisPressure @ end of pipe
                mvarPumpControlPressure = DischargePressureSolver
                ' When the pressure is being set.
            Case 5, 6
                ' SucPressure @ start of pipe
                mvarPumpControlPressure = SuctionPressureSolver
            Case Else
        End Select
    End Sub


    ''' <summary>
    ''' With CustomJctDataOnly True, several groups are left out: optimize flag, pump list, link
    ''' data and constraints; cost description; motor and VFD sets; pump count and impeller data;
    ''' the transient and event block; and the integral check valve. The field count therefore
    ''' differs, and the reader must use the same flag. Any exception is logged, and the function
    ''' returns Nothing.
    ''' </summary>
    Public Function BuildJctTypeData(Optional ByRef CustomJctDataOnly As Boolean = False) As String
        'Generates a comma delimited string of all the variable values.
        'This data is then passed as a string and used in the buildelement.frm
        'to generate the input data file for the solver
        Dim Count As Integer
        Dim PumpOn_Saved As Integer

        Try
            Dim BuildData As New StringBuilder
            BuildData.Append("")
            ' The empty first Append adds nothing, and every field is prefixed with a comma, so
            ' the result starts with a comma: ",<PumpType>,0,<DesignFlowHead>,...".
            BuildData.Append("," & CDecimalWrite(ToSTR(PumpType)))
            ' A literal 0 fills the second position regardless of pump state.
            BuildData.Append("," & "0")
            BuildData.Append("," & CDecimalWrite(ToSTR(DesignFlowHead)))
            BuildData.Append("," & DesignFlowHeadUnits.Trim())
            BuildData.Append("," & CDecimalWrite(ToSTR(Stagnation)))
            BuildData.Append("," & CDecimalWrite(ToSTR(PressureType)))
            BuildData.Append("," & PressureUnits.Trim())
            BuildData.Append("," & CDecimalWrite(ToSTR(FlowType)))
            BuildData.Append("," & FlowUnits.Trim())
            BuildData.Append("," & CDecimalWrite(ToSTR(PowerType)))
            BuildData.Append("," & PowerUnits.Trim())
            BuildData.Append("," & CDecimalWrite(ToSTR(CurrentConfig)))
            BuildData.Append("," & CDecimalWrite(ToSTR(mvarNumConfigs)))
            ' No comma is added here, so each configuration's BuildData output must carry its own
            ' separators. Nothing is written when mvarNumConfigs is 0.
            For Count = 1 To mvarNumConfigs
                BuildData.Append(mvarPumpConfig(Count).BuildData(9999))
            Next Count
            BuildData.Append("," & CDecimalWrite(ToSTR(Speed)))
            BuildData.Append("," & CDecimalWrite(ToSTR(PumpState)))
            BuildData.Append("," & CDecimalWrite(ToSTR(CurrentSealDrag)))
            BuildData.Append("," & CDecimalWrite(ToSTR(NumSealDrags)))
            ' Each seal drag adds three fields (name, value, units), so the number of fields
            ' depends on NumSealDrags. The name goes through RemoveFluidComma, as the other
            ' free-text names in this method do.
            For Count = 1 To NumSealDrags
                BuildData.Append("," & RemoveFluidComma(mvarSealDragName(Count), "", True))
                BuildData.Append("," & CDecimalWrite(ToSTR(mvarSealDrag(Count))))
                BuildData.Append("," & mvarSealDragUnits(Count).Trim())
            Next Count
            BuildData.Append("," & CDecimalWrite(ToSTR(ShaftSize)))
            BuildData.Append("," & ShaftSizeUnits.Trim())
            BuildData.Append("," & CDecimalWrite(ToSTR(MaxImpellerDia)))
            BuildData.Append("," & CDecimalWrite(ToSTR(MinImpellerDia)))
            BuildData.Append("," & MaxMinImpellerDiaUnits.Trim())
            ' Appends a bare comma, which produces an empty field between the impeller units and
            ' ControlType; removing it would shift every later position.
            BuildData.Append(",")
            BuildData.Append("," & CDecimalWrite(ToSTR(ControlType)))
            BuildData.Append("," & CDecimalWrite(ToSTR(ControlValue)))
            BuildData.Append("," & ControlUnits.Trim())
            BuildData.Append("," & CDecimalWrite(ToSTR(mvarControlIfExceeded)))
            BuildData.Append("," & CDecimalWrite(ToSTR(RemoteJct)))
            BuildData.Append("," & CDecimalWrite(ToSTR(RemoteJctInOut)))
            BuildData.Append("," & CDecimalWrite(ToSTR(ViscosityCorrection)))
            BuildData.Append("," & CDecimalWrite(ToSTR(MaxEfficiencyType)))
            BuildData.Append("," & CDecimalWrite(ToSTR(MaxEfficiencyFlow)))
            ' Only this units string is checked for Nothing. The other Trim calls need their
            ' strings to be set, as InitializeJctType does; otherwise an exception is logged and
            ' Nothing is returned.
            BuildData.Append("," & If(MaxEfficiencyFlowUnits Is Nothing, "", MaxEfficiencyFlowUnits.Trim()))
            BuildData.Append("," & CDecimalWrite(ToSTR(ThermalEffType)))
            BuildData.Append("," & CDecimalWrite(ToSTR(ThermalPercentage)))
            BuildData.Append("," & CDecimalWrite(ToSTR(RefDensityType)))
            BuildData.Append("," & CDecimalWrite(ToSTR(RefDensityUserValue)))
            BuildData.Append("," & RefDensityUserUnits.Trim())
            If Not CustomJctDataOnly Then
                BuildData.Append("," & CDecimalWrite(ToSTR(mvarOptimizeFlag)))
                BuildData.Append("," & RemoveFluidComma(PumpListName, "", True))
                BuildData.Append("," & CDecimalWrite(ToSTR(LinkData)))
                ' The constraint count comes before the names, so the reader knows how many name
                ' fields follow.
                BuildData.Append("," & CDecimalWrite(ToSTR(mvarNumConstraints)))
                For Count = 1 To mvarNumConstraints
                    BuildData.Append("," & RemoveFluidComma(mvarConstraintName(Count), "", True))
                Next Count
            End If
            BuildData.Append("," & CDecimalWrite(ToSTR(mvarNPSHRefElevation)))
            BuildData.Append("," & CDecimalWrite(ToSTR(NominalEfficiency)))
            BuildData.Append("," & NominalEfficiencyUnits.Trim())
            BuildData.Append("," & CDecimalWrite(ToSTR(NominalNPSH)))
            BuildData.Append("," & NominalNPSHUnits.Trim())
            If Not CustomJctDataOnly Then
                BuildData.Append("," & RemoveFluidComma(JctCostDBDesc, "", True))
            End If
            BuildData.Append("," & CDecimalWrite(ToSTR(ControlPressureStagnation)))
            If Not CustomJctDataOnly Then
                ' These data sets come from InitializeJctType and must exist whenever
                ' CustomJctDataOnly is False.
                BuildData.Append("," & mvarMotorEfficiency.BuildDataSetData(True))
                BuildData.Append("," & mvarVFDEfficiency.BuildDataSetData(True))
            End If
            If Not CustomJctDataOnly Then
                BuildData.Append("," & CDecimalWrite(ToSTR(NumPumps)))
                BuildData.Append("," & CDecimalWrite(ToSTR(ImpellerData)))
            End If
            If Not CustomJctDataOnly Then
                BuildData.Append("," & CDecimalWrite(ToSTR(PctDependentValues)))
                BuildData.Append("," & CDecimalWrite(ToSTR(TransientSpecialCondition)))
                BuildData.Append("," & CDecimalWrite(ToSTR(mvarRepeatTransient(0))))
                BuildData.Append("," & CDecimalWrite(ToSTR(mvarRepeatTransient(1))))
                BuildData.Append("," & CDecimalWrite(ToSTR(AbsoluteTime)))

                ' Writes event slot 0 and then slot 1, eight fields each, giving sixteen fields in
                ' a fixed order.
                For Count = 0 To 1
                    BuildData.Append("," & CDecimalWrite(ToSTR(mvarEventParameter(Count))))
                    BuildData.Append("," & CDecimalWrite(ToSTR(mvarEventOperator(Count))))
                    BuildData.Append("," & CDecimalWrite(ToSTR(mvarEventValue(Count))))
                    BuildData.Append("," & mvarEventValueUnits(Count).Trim())
                    BuildData.Append("," & CDecimalWrite(ToSTR(mvarEventFirstLocation(Count))))
                    BuildData.Append("," & CDecimalWrite(ToSTR(mvarEventFirstObject(Count))))
                    BuildData.Append("," & CDecimalWrite(ToSTR(mvarEventSecondLocation(Count))))
                    BuildData.Append("," & CDecimalWrite(ToSTR(mvarEventSecondObject(Count))))
                Next Count


                ' Requires both transient slots to be objects; a slot set to Nothing by
                ' ClearAllTransientData with TerminateObject ends the build here.
                BuildData.Append("," & mvarTransientData(0).BuildDataSetData(True))
                BuildData.Append("," & mvarTransientData(1).BuildDataSetData(True))

            End If
            If Not CustomJctDataOnly Then
                BuildData.Append("," & CBooleanWrite(IntegralCheckValve))
            End If


            ' From here to the end, every field is written whatever the CustomJctDataOnly setting.
            BuildData.Append("," & ThermalPercentageUnits.Trim())
            BuildData.Append("," & CDecimalWrite(ToSTR(RatedPumpSpeedRPM)))
            BuildData.Append("," & CDecimalWrite(ToSTR(SlurryFlowType)))
            BuildData.Append("," & CDecimalWrite(ToSTR(SlurryDerateMethod)))
            BuildData.Append("," & CDecimalWrite(ToSTR(SlurryDerateImpellerLink)))
            BuildData.Append("," & CDecimalWrite(ToSTR(SlurryDerateImpellerSize)))
            BuildData.Append("," & SlurryDerateImpellerSizeUnits.Trim())
            BuildData.Append("," & CDecimalWrite(ToSTR(SlurryDeratePercentFines)))
            BuildData.Append("," & CDecimalWrite(ToSTR(SlurryEffDeratingType)))
            BuildData.Append("," & CDecimalWrite(ToSTR(SlurryEffDeratingValue)))

            BuildData.Append("," & CDecimalWrite(ToSTR(SubmergedPump)))
            BuildData.Append("," & CDecimalWrite(ToSTR(SubmergedPumpPressureType)))
            BuildData.Append("," & CDecimalWrite(ToSTR(SubmergedPumpPressure)))
            BuildData.Append("," & SubmergedPumpPressureUnits.Trim())
            BuildData.Append("," & CDecimalWrite(ToSTR(Periodic)))
            BuildData.Append("," & CDecimalWrite(ToSTR(ChoppedSine)))
            BuildData.Append("," & CDecimalWrite(ToSTR(Frequency)))
            BuildData.Append("," & CDecimalWrite(ToSTR(Amplitude)))
            BuildData.Append("," & AmplitudeUnits.Trim())
            BuildData.Append("," & CDecimalWrite(ToSTR(TransientModel)))
            BuildData.Append("," & CDecimalWrite(ToSTR(Inertia)))
            BuildData.Append("," & InertiaUnits.Trim())
            BuildData.Append("," & CDecimalWrite(ToSTR(RatedSpeed)))
            BuildData.Append("," & CDecimalWrite(ToSTR(FourQuadSource)))
            BuildData.Append("," & CDecimalWrite(ToSTR(NumAngleIncr)))
            BuildData.Append("," & CDecimalWrite(ToSTR(FourQuadDataAngleType)))

            ' When FourQuadSource is positive, the stored four-quadrant points are cleared and the
            ' set is reset to two groups before writing. An empty set is serialized, and the
            ' points held in memory are lost, not just left out of the output.
            If FourQuadSource > 0 Then
                FourQuadData.ClearAllXYData()
                FourQuadData.ResetNumYGroups(2)
            End If

            ' Always written, so the reader can expect a four-quadrant data set block at this
            ' position whatever the source.
            BuildData.Append("," & FourQuadData.BuildDataSetData(True))

            If FourQuadSource > 0 Then
                PumpOn_Saved = FourQuadSource
                FourQuadSource = -1
                FourQuadSource = PumpOn_Saved
            End If

            BuildData.Append("," & CDecimalWrite(ToSTR(CloseVelocity)))
            BuildData.Append("," & CloseVelocityUnits.Trim())
            BuildData.Append("," & CBooleanWrite(BackwardsRotationAllowed))
            BuildData.Append("," & CDecimalWrite(ToSTR(DeltaPressureType)))
            BuildData.Append("," & CDecimalWrite(ToSTR(DeltaPressure)))
            BuildData.Append("," & DeltaPressureUnits.Trim())

            BuildData.Append("," & CDecimalWrite(ToSTR(UserPumpCH)))
            BuildData.Append("," & CDecimalWrite(ToSTR(UserPumpCQ)))
            BuildData.Append("," & CDecimalWrite(ToSTR(UserPumpCE)))

            BuildData.Append("," & CDecimalWrite(ToSTR(InertiaEstimate_RatedSpeed)))
            BuildData.Append("," & CDecimalWrite(ToSTR(InertiaEstimate_RatedHead)))
            BuildData.Append("," & InertiaEstimate_RatedHeadUnits.Trim())
            BuildData.Append("," & CDecimalWrite(ToSTR(InertiaEstimate_RatedFlow)))
            BuildData.Append("," & InertiaEstimate_RatedFlowUnits.Trim())
            BuildData.Append("," & CDecimalWrite(ToSTR(InertiaEstimate_RatedEff)))
            BuildData.Append("," & InertiaEstimate_RatedEffUnits.Trim())
            BuildData.Append("," & CDecimalWrite(ToSTR(InertiaEstimate_FluidDensity)))
            BuildData.Append("," & InertiaEstimate_FluidDensityUnits.Trim())
            ' The Boolean fields go through CBooleanWrite rather than CDecimalWrite, so they have
            ' their own text form.
            BuildData.Append("," & CBooleanWrite(InertiaEstimate_UseSystemProperties))

            BuildData.Append("," & CDecimalWrite(ToSTR(FourQuadRatedConditions)))

            BuildData.Append("," & CDecimalWrite(ToSTR(SubmergedPumpTemperature)))
            BuildData.Append("," & SubmergedPumpTemperatureUnits.Trim())
            BuildData.Append("," & CDecimalWrite(ToSTR(MinPumpSpeed)))
            ' PipingGroup is appended as stored, without the Trim or RemoveFluidComma used for the
            ' other text fields.
            BuildData.Append("," & PipingGroup)
            BuildData.Append("," & CDecimalWrite(ToSTR(PumpCategory)))

            BuildData.Append("," & CDecimalWrite(ToSTR(UpstreamJctForTakeoffCalcs)))
            BuildData.Append("," & CDecimalWrite(ToSTR(DownstreamJctForTakeoffCalcs)))
            ' This Boolean goes through ToSTR and CDecimalWrite, not CBooleanWrite, so its text
            ' form is whatever ToSTR gives a Boolean.
            BuildData.Append("," & CDecimalWrite(ToSTR(CalcPDAccHead)))
            BuildData.Append("," & CDecimalWrite(ToSTR(PDAccHead_PumpType)))
            BuildData.Append("," & CDecimalWrite(ToSTR(PDAccHead_C)))
            BuildData.Append("," & CDecimalWrite(ToSTR(PDAccHead_FluidType)))
            BuildData.Append("," & CDecimalWrite(ToSTR(PDAccHead_K)))
            BuildData.Append("," & CDecimalWrite(ToSTR(PDAccHead_SpeedRPM)))

            BuildData.Append("," & CDecimalWrite(ToSTR(ReverseFlowAllowed)))
            BuildData.Append("," & CDecimalWrite(ToSTR(RotationalInertiaType)))
            BuildData.Append("," & CDecimalWrite(ToSTR(PD_FlowrateType)))
            BuildData.Append("," & CDecimalWrite(ToSTR(PD_NumHeads)))
            BuildData.Append("," & CDecimalWrite(ToSTR(PD_SpeedRPM)))

            BuildData.Append("," & CBooleanWrite(PAT_CurveKnown))
            BuildData.Append("," & CDecimalWrite(ToSTR(PAT_MinFlowrate)))
            BuildData.Append("," & PAT_MinFlowrateUnits.Trim())
            BuildData.Append("," & CDecimalWrite(ToSTR(PAT_TurbineSpeed)))
            BuildData.Append("," & CDecimalWrite(ToSTR(PAT_PumpSpeed)))

            BuildData.Append("," & CDecimalWrite(ToSTR(InertiaEstimate_FlowType)))
            BuildData.Append("," & CDecimalWrite(ToSTR(InertiaEstimate_PressType)))
            BuildData.Append("," & CBooleanWrite(InertiaEstimate_isCustom))
            BuildData.Append("," & CDecimalWrite(ToSTR(InertiaEstimate_NumStages)))
            BuildData.Append("," & CDecimalWrite(ToSTR(InertiaEstimate_ImpellerMax)))
            BuildData.Append("," & CDecimalWrite(ToSTR(InertiaEstimate_ImpellerActual)))
            BuildData.Append("," & InertiaEstimate_ImpellerUnits.Trim())

            BuildData.Append("," & CDecimalWrite(ToSTR(FourQuadEntry_TransformType)))
            BuildData.Append("," & CDecimalWrite(ToSTR(FourQuadEntry_TransformFlowType)))
            BuildData.Append("," & CDecimalWrite(ToSTR(FourQuadEntry_TransformFlow)))
            BuildData.Append("," & CDecimalWrite(ToSTR(FourQuadEntry_TransformPressureType)))
            BuildData.Append("," & CDecimalWrite(ToSTR(FourQuadEntry_TransformPressure)))
            BuildData.Append("," & CDecimalWrite(ToSTR(FourQuadEntry_TransformTestedOP)))

            BuildData.Append("," & CDecimalWrite(ToSTR(PD_Bore)))
            BuildData.Append("," & PD_BoreUnits.Trim())
            BuildData.Append("," & CDecimalWrite(ToSTR(PD_Stroke)))
            BuildData.Append("," & PD_StrokeUnits.Trim())
            ' These three values go to CDecimalWrite directly, without ToSTR.
            BuildData.Append("," & CDecimalWrite(PD_RodLength))
            BuildData.Append("," & PD_RodLengthUnits.Trim())
            BuildData.Append("," & CDecimalWrite(StartupSpeedType))
            BuildData.Append("," & CDecimalWrite(SynchronousMotorSpeedRPM))
            ' Concatenating the enum directly writes its underlying numeric value.
            BuildData.Append("," & RefInletConditionsType)
            BuildData.Append("," & CDecimalWrite(ToSTR(RefInletStaticPressure)))
            BuildData.Append("," & CDecimalWrite(ToSTR(RefInletStaticTemperature)))
            BuildData.Append("," & RefInletStaticPressureUnits.Trim())
            BuildData.Append("," & RefInletStaticTemperatureUnits.Trim())
            ' A Boolean joined with "&" becomes "True" or "False", not the CBooleanWrite form used
            ' elsewhere.
            BuildData.Append("," & FourQuadAutomaticSelection)

            ' Assigns the return value only after every Append has succeeded; an exception skips
            ' this line.
            BuildJctTypeData = BuildData.ToString
        Catch ex As Exception
            ' After the error is logged the function returns Nothing, so callers receive no
            ' partial string.
            WriteLog(ex)
        End Try
    End Function

#End Region

End Class
