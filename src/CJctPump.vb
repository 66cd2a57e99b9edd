' Holds the settings, derived values and solver working values for one pump junction: mostly
' public fields, plus private state behind properties whose setters keep derived values in step.
' PumpType sets the fixed-flow flag and can reset ImpellerData. ImpellerData in turn sets the
' variation type that ImpellerRatio and ImpellerSize read. The design flow, nominal efficiency and
' NPSH reference elevation setters convert the entered value as soon as recognised units are
' present. The control-role properties look up the parent junction in JctObj through
' ParentJctIndex and report False while that junction is in the bypass special condition.
' Constraints, seal drags, MD parameters, events, configurations and transient data sets live in
' arrays read from index 1.
Partial Friend Class CJctPump
    ''' <summary>
    ''' Written through PumpType, whose setter also sets mvarIsFixedFlowPump and, for any type other
    ''' than 0, forces ImpellerData to 1001.
    ''' </summary>
    Private mvarPumpType As Integer 'EPumpImpellerDataType
    ''' <summary>
    ''' Entered rated flow or head; with mvarDesignFlowHeadUnits it drives mvarCompressorDesignFlow,
    ''' mvarCompressorDesignFlowVol and the solver copy, which both the value setter and the units
    ''' setter recompute.
    ''' </summary>
    Private mvarDesignFlowHead As Single
    Private mvarDesignFlowHeadUnits As String

    Public SlurryFlowType As Integer 'Multiphase
    Public Stagnation As Integer
    Public PressureType As Integer
    Public PressureUnits As String
    Public FlowType As Integer
    Public FlowUnits As String
    Public PowerType As Integer
    Public PowerUnits As String

    Public SubmergedPump As Integer
    Public SubmergedPumpPressureType As Integer
    Public SubmergedPumpPressure As Single
    Public SubmergedPumpPressureUnits As String
    Public SubmergedPumpTemperature As Single
    Public SubmergedPumpTemperatureUnits As String

    Public CurrentConfig As Integer  '  Current Pump Configuration for Multiple
    ''' <summary>
    ''' Upper bound for the PumpConfig accessor; configurations are read and written from index 1 up
    ''' to this count.
    ''' </summary>
    Private mvarNumConfigs As Integer  '  Multiple Pump Configurations
    Private mvarPumpConfig() As CPumpConfiguration

    Public Speed As Single
    Public PumpState As Integer 'EPumpState       ' Off/On/RestartLargerSpeed/RestartSameSpeed
    ''' <summary>
    ''' Its value range selects mvarImpellerVariationType in the ImpellerData setter, and that type
    ''' decides whether the value is treated as a ratio, a diameter or ignored.
    ''' </summary>
    Private mvarImpellerData As Single
    Public IntegralCheckValve As Boolean

    ''' <summary>
    ''' TransientData indexes this array without a range check, so an index outside it raises an
    ''' exception.
    ''' </summary>
    Private mvarTransientData() As CRawDataSet
    Public PctDependentValues As Integer
    ''' <summary>
    ''' The TransientSpecialCondition setter copies this value onto the parent junction.
    ''' </summary>
    Private mvarTransientSpecialCondition As Integer '0 = no condition, 2 = bypass

    Private mvarRepeatTransient() As Integer
    Public AbsoluteTime As Integer
    Public Periodic As Integer ' For Alter Pump Speed Data layout fix
    Public ChoppedSine As Integer
    Public Frequency As Single
    Public Amplitude As Single
    Public AmplitudeUnits As String
    ''' <summary>
    ''' Each event array here and the two object-index arrays further down are reached through their
    ''' own indexed property, none of which checks the index.
    ''' </summary>
    Private mvarEventParameter() As Integer
    Private mvarEventOperator() As Integer
    Private mvarEventValue() As Single
    Private mvarEventValueUnits() As String
    Private mvarEventFirstLocation() As Integer
    Private mvarEventFirstObject() As Integer
    Private mvarEventSecondLocation() As Integer
    Private mvarEventSecondObject() As Integer

    Public CurrentSealDrag As Integer
    ''' <summary>
    ''' Bounds the SealDragName, SealDrag and SealDragUnits accessors, which accept indices 1 to
    ''' this value.
    ''' </summary>
    Public NumSealDrags As Integer
    Private mvarSealDragName() As String
    Private mvarSealDrag() As Single
    Private mvarSealDragUnits() As String
    Public ShaftSize As Single
    Public ShaftSizeUnits As String
    Public MaxImpellerDia As Single
    Public MinImpellerDia As Single
    Public MaxMinImpellerDiaUnits As String

    ''' <summary>
    ''' Written through ControlType, whose setter stores the value and then calls
    ''' UpdateControlSettings.
    ''' </summary>
    Private mvarControlType As Integer       ' None/Suction/Discharge/Upstream Tank/Downstream Tank
    Public ControlValue As Single
    Public ControlUnits As String
    ''' <summary>
    ''' Written through ControlIfExceeded, which also calls UpdateControlSettings after storing.
    ''' </summary>
    Private mvarControlIfExceeded As Integer ' Turn Off/BEP
    Public ControlPressureStagnation As Integer ' Static or Stagnation Pressure

    Public RemoteJct As Integer
    Public RemoteJctInOut As Integer

    Public ViscosityCorrection As Integer
    Public MaxEfficiencyType As Integer
    Public MaxEfficiencyFlow As Single
    Public MaxEfficiencyFlowUnits As String

    Public ThermalEffType As Integer ' As EPumpThermalEffMethod
    Public ThermalPercentage As Single
    Public ThermalPercentageUnits As String
    Public SlurryDerateMethod As Integer
    Public SlurryDeratePercentFines As Single
    Public SlurryDerateImpellerSize As Single
    Public SlurryDerateImpellerSizeUnits As String
    Public SlurryDerateImpellerLink As Integer
    Public SlurryEffDeratingType As Integer
    Public SlurryEffDeratingValue As Single

    Public RefDensityType As GlobalMod.refdensityEnum
    Public RefDensityUserValue As Single
    Public RefDensityUserUnits As String
    Public RefInletConditionsType As GlobalMod.refInletConditionsEnum
    Public RefInletStaticPressure As Single
    Public RefInletStaticTemperature As Single
    Public RefInletStaticPressureUnits As String
    Public RefInletStaticTemperatureUnits As String

    Private mvarOptimizeFlag As Integer
    Private mvarPumpListName As String
    Public LinkData As Integer

    Private mvarNumConstraints As Integer
    ''' <summary>
    ''' Constraint names from index 1 to mvarNumConstraints. FindConstraint and
    ''' GetConstraintIndexForJunction search it, and RemoveConstraint compacts and shrinks it.
    ''' </summary>
    Private mvarConstraintName() As String
    Private mvarNPSHRefElevation As Single
    ''' <summary>
    ''' Filled by the NPSHRefElevation setter using the parent junction's elevation units. It is
    ''' left as it was when there is no parent or those units are not recognised.
    ''' </summary>
    Public NPSHRefElevationFt As Single
    Private mvarNominalEfficiency As Single
    Private mvarNominalEfficiencyUnits As String
    ''' <summary>
    ''' Recomputed by the NominalEfficiency and NominalEfficiencyUnits setters when the units are
    ''' recognised, or assigned directly through NominalEfficiencyDecimal.
    ''' </summary>
    Private mvarNominalEfficiencyDecimal As Single
    Public NominalNPSH As Single
    Public NominalNPSHUnits As String
    Public NominalNPSHFeet As Single
    Public JctCostDBDesc As String

    Private mvarMotorEfficiency As CRawDataSet
    Private mvarVFDEfficiency As CRawDataSet

    ''' <summary>
    ''' The sign carries the arrangement: NumberParallelPumps uses values above 1 and
    ''' NumberSeriesPumps uses values below -1; any other value means a single pump for both.
    ''' </summary>
    Private mvarNumPumps As Integer

    Public CloseVelocity As Single
    Public CloseVelocityUnits As String
    Public DeltaPressureType As Integer
    Public DeltaPressure As Single
    Public DeltaPressureUnits As String
    Public BackwardsRotationAllowed As Boolean
    Public Inertia As Single
    Public InertiaUnits As String
    Public RatedSpeed As Single
    Public TransientModel As Integer

    Private mvarFourQuadSource As Integer
    ''' <summary>
    ''' Written through NumAngleIncr, which also derives AngleIncr from it.
    ''' </summary>
    Private mvarNumAngleIncr As Integer
    Public AngleIncr As Single
    Public FourQuadData As CRawDataSet
    Public FourQuadDataAngleType As Integer
    Public FourQuadRatedConditions As Integer
    Friend FourQuadAutomaticSelection As Boolean

    ''' <summary>
    ''' Bounds MDParam; indices 1 to this count are returned and any other index gives 0.
    ''' </summary>
    Private mvarNumMDParameters As Integer
    Private mvarMDParameters() As Integer
    Private mvarMDStore As CDynArray
    Private mvarImpellerVariationType As Integer
    Public IntegralCheckValveClosed As Boolean

    Public LastSpeed As Single
    Public OutputAccHeadTotal As Single

    Public SlurryFlowMultiplier As Single
    Public SlurryDerateImpellerSizeSolver As Single


    ''' <summary>
    ''' Set by the PumpType setter and read through IsFixedFlowPump, which hides it while the parent
    ''' is bypassed.
    ''' </summary>
    Private mvarIsFixedFlowPump As Boolean
    Private mvarIsControlFlowPump As Boolean
    Private mvarIsControlDischargePressurePump As Boolean
    Private mvarIsControlSuctionPressurePump As Boolean
    ''' <summary>
    ''' PumpControlPressure returns this as is, or adds a dynamic pressure to it, depending on
    ''' ControlPressureStagnation.
    ''' </summary>
    Private mvarPumpControlPressure As Single
    Private mvarPumpControlFlow As Single
    Private mvarIsPumpControlling As Boolean
    Public RatedPumpSpeedRPM As Single

    ''' <summary>
    ''' These three are held as Double; BEP_Flow, BEP_DH and MaxEfficiency hand them out as Single
    ''' and report 0 for any value that is not positive.
    ''' </summary>
    Private mvarBEP_Flow As Double          'BEP Flow
    Private mvarMaxEfficiency As Double
    Private mvarBEP_DH As Double            'BEP Head
    Private mvarCompressorControlFlowVol As Single 'used to determine If compressor is controlling
    ''' <summary>
    ''' Mass-flow form of the design flow; the design flow setters fill it only when the units are
    ''' in family 5 and otherwise reset it to 0.
    ''' </summary>
    Private mvarCompressorDesignFlow As Single
    Private mvarCompressorDesignFlowVol As Single 'used to show in Pump Property form
    ''' <summary>
    ''' Copied from mvarCompressorDesignFlowVol at the end of each design flow setter, so it is 0
    ''' whenever the volumetric form is 0.
    ''' </summary>
    Private mvarCompressorDesignFlowVolSolver As Single 'used in the solver to trigger msgs on changing flow
    Public UserPumpCQ As Single
    Public UserPumpCH As Single
    Public UserPumpCE As Single
    Public PumpCQ As Single
    Public PumpCH As Single
    Public PumpCE As Single
    Public PumpCH_Flow As Single
    Public MinPumpSpeed As Single
    Public PipingGroup As String

    Public UpstreamJctForTakeoffCalcs As Integer
    Public DownstreamJctForTakeoffCalcs As Integer

#Region "Input Output Solver Variables"

    Public CompressorBaseDensity As Single
    Public EfficiencyDecimal As Single
    Public PowerBtups As Single
    Public IdealStagEnthalpyRise As Double
    Public IdealPower As Double
    Public ControlPressureSolver As Double
#End Region

    Private LoadFlag As Boolean
    Public JctHasPipeValues As Boolean
    Public JctHasRestrictedArea As Boolean
    Public JctHasConstraints As Boolean
    Public JctHasEvents As Boolean
    Public JctHasCostData As Boolean
    Public JctSupportsSpecialCondition As Boolean
    Public JctSupportsTransientData As Boolean
    Public JctSupportsTransientDataInOutfile As Boolean
    Public JctSupportsReferencePressure As Boolean
    Public JctDirectionalType As Boolean
    Public NumTransientDataTypes As Integer
    Public NumTransientOutput As Integer

    Public JctTypeName As String
    Public JctTypeVerNum As Integer
    Public ParentJctIndex As Integer
    Public NumJctTypePipes As Integer
    Private mvarMaxNumPipes As Integer
    Public NumJctTypePopUpLines As Integer

    Private mvarStoredSpeed As Single
    Private mvarStoredControlValue As Single
    Private mvarStoredDesignFlowHead As Single 'New Rev 3.1
    Private mvarStoredImpellerData As Single 'New Rev 3.1

#Region "Output Solver Variables"
    Public TransientExists As Boolean
    Public SteadySpeed As Single
    Public SteadyTurbineSpeed As Single
    Public SteadyFlowOnePump As Double
    Public SteadyFlowCombinedPump As Double
    Public SteadyPressureUpstream As Double
    Public SteadyPressureDownstream As Double
    Public SteadyPressureRise As Double
    Public SubmergedPressureSolver As Double
    Public SubmergedTemperatureSolver As Double
    Public CloseFlowrateSolver As Single
    Public DeltaPressureSolver As Single


    Public FourQuadOutsideRangeFlag As Boolean
    Public FourQuadOutsideRangeTime As Single

    Public TransWarnFlag_StandPumpCurveReverseFlow As Boolean
    Public TransWarnFlag_FourQuadForcedToBEP As Boolean
    Public TransWarnFlag_PDPumpAddedNegativeDP As Boolean
    Public TransWarnFlag_EffOver100Percent As Boolean
    Public TransWarnFlag_NegativePower As Boolean
    Public TransWarnFlag_SPCEndOfCurveExceeded As Boolean
    Public TransWarnFlag_SPCNegativeHeadRegion As Boolean
    Public TransWarnFlag_SPCEndofCurveExceededValue As Single
    Public TransWarnFlag_SPCEndofCurveExceededTime As Single
    Public TransWarnFlag_SPCEndofCurveExceededSpeed As Single

    Public rho As Single
    Public SpeedSolver As Single
    Public ImpellerSolver As Single
    Public LastDP As Single
    Public LastPower As Single
    Public StartIndex As Integer ' Index used in the Solver .. was in the Global Module in the beginning
    Public PumpFlowSolver As Double
    Public DischargePressureSolver As Double
    Public SuctionPressureSolver As Double
    Public PressureRiseSolver As Double
    Public HeadRiseSolver As Double ' Used by the Compressor in replace of DP to hold Head Rise
    Public VolFlowSolver As Double ' Used by the PD pumps in place for the PumpFlowSolver (To handle the flowrate as cf/s instead of lbm/s)
    Public PumpIsControllingTransient As Boolean
    Public OutputVolFlowAcc As Single
    Public OutputMassFlowAcc As Single
    Public OutputOverallPowerAcc As Single
    Public OutputIdealPowerAcc As Single

    Public OutputShaftPowerAcc As Single
    Public OutputMotorPowerAcc As Single

    Public ControlValueSolver As Single
    Public ImpellerRatioSolver As Single
    Public ImpellerSizeSolver As Single
#End Region

    Private mvarEventFirstObjectIndex() As Integer
    Private mvarEventSecondObjectIndex() As Integer

    Private mvarNumPropDefs As Integer
    Private mvarPropDefString() As String
    Private mvarPropDefStatus() As Integer
    Private mvarDataOrigin() As String
    Private mvarDataOriginDisplay() As String

    Public InertiaEstimate_RatedSpeed As Single
    Public InertiaEstimate_RatedHead As Single
    Public InertiaEstimate_RatedHeadUnits As String
    Public InertiaEstimate_RatedFlow As Single
    Public InertiaEstimate_RatedFlowUnits As String
    Public InertiaEstimate_RatedEff As Single
    Public InertiaEstimate_RatedEffUnits As String
    Public InertiaEstimate_FluidDensity As Single
    Public InertiaEstimate_FluidDensityUnits As String
    Public InertiaEstimate_UseSystemProperties As Boolean
    Public InertiaEstimate_FlowType As Integer
    Public InertiaEstimate_PressType As Integer
    Public InertiaEstimate_isCustom As Boolean
    Public InertiaEstimate_NumStages As Integer
    Public InertiaEstimate_ImpellerMax As Single
    Public InertiaEstimate_ImpellerActual As Single
    Public InertiaEstimate_ImpellerUnits As String

    Public FourQuadEntry_TransformType As Integer
    Public FourQuadEntry_TransformFlowType As Integer
    Public FourQuadEntry_TransformFlow As Single
    Public FourQuadEntry_TransformPressureType As Integer
    Public FourQuadEntry_TransformPressure As Single

    Public FourQuadEntry_TransformTestedOP As Single

    Public PumpCategory As Integer 'Pump Types: 0-> Standard 1-> Constant Flow 2-> Constant Speed 3-> Positive Displacement

    Public CalcPDAccHead As Boolean
    Public PDAccHead_PumpType As Integer
    Public PDAccHead_FluidType As Integer
    Public PDAccHead_SpeedRPM As Single
    Public PDAccHead_C As Single
    Public PDAccHead_K As Single
    Public PD_FlowrateType As Integer
    Public PD_NumHeads As Integer
    Public PD_SpeedRPM As Single
    Public PD_Bore As Single
    Public PD_BoreUnits As String
    Public PD_Stroke As Single
    Public PD_StrokeUnits As String
    Public PD_RodLength As Single
    Public PD_RodLengthUnits As String
    Public PD_PrimeAngleRadiansSolver As Single
    Public PD_BoreFeet As Single
    Public PD_StrokeFeet As Single
    Public PD_RodLengthFeet As Single

    Public PAT_CurveKnown As Boolean
    Public PAT_MinFlowrate As Single
    Public PAT_MinFlowrateUnits As String
    Public PAT_TurbineSpeed As Single
    Public PAT_PumpSpeed As Single
    Public PAT_CoupledToGenerator As Boolean
    Public ReverseFlowAllowed As Integer
    Public RotationalInertiaType As Integer
    Public StartupSpeedType As Integer
    Public SynchronousMotorSpeedRPM As Single

    ''' <summary>
    ''' Backing field for the DownStreamPumpForTakeoff property.
    ''' </summary>
    Private _downStreamPumpForTakeoff As Integer


    ''' <summary>
    ''' Scans indices 1 to mvarNumConstraints with the = comparison and stops at the first match, so
    ''' with duplicate names the lowest index wins. ConstraintIndex is written only on a match;
    ''' after a miss the caller's variable keeps its old value. With no constraints the loop does
    ''' not run and the result stays False.
    ''' </summary>
    Public Function FindConstraint(ByRef ConstraintName As String, Optional ByRef ConstraintIndex As Integer = 0) As Boolean

        ' When EXE_Mode is set, a runtime error such as an index past the array's upper bound is
        ' skipped and execution resumes at the next statement instead of raising.
        If EXE_Mode Then On Error Resume Next

        Dim i As Integer

        FindConstraint = False

        For i = 1 To mvarNumConstraints

            If mvarConstraintName(i) = ConstraintName Then
                FindConstraint = True
                ConstraintIndex = i
                Exit Function
            End If

        Next i

    End Function

    Private Property DownStreamPumpForTakeoff(p1 As Integer) As Integer
        Get

            DownStreamPumpForTakeoff = _downStreamPumpForTakeoff

        End Get
        Set(ByVal value As Integer)

            _downStreamPumpForTakeoff = value

        End Set
    End Property

    Public Property FourQuadSource() As Integer
        Get

            FourQuadSource = mvarFourQuadSource

        End Get
        Set(ByVal NewValue As Integer)

        End Set
    End Property

    Public Property NPSHRefElevation() As Single
        Get

            NPSHRefElevation = mvarNPSHRefElevation

        End Get
        Set(ByVal NewValue As Single)

            ' Stores the entered elevation. When a parent junction exists, it also converts the
            ' value to feet with the parent's elevation units. For example, if Convert_To_Feet
            ' gave a factor of 3 for those units, an entry of 2 would store 6 in
            ' NPSHRefElevationFt.
            mvarNPSHRefElevation = NewValue

            If ParentJctIndex > 0 Then
                ' The parent's units are read only at set time, so changing the parent's
                ' ElevationUnits later does not refresh NPSHRefElevationFt until this setter runs
                ' again.
                If UnitsExist(JctObj(ParentJctIndex).ElevationUnits) Then Me.NPSHRefElevationFt = mvarNPSHRefElevation * UNITS.Convert_To_Feet(JctObj(ParentJctIndex).ElevationUnits)
            End If


        End Set
    End Property

    Public Property NumAngleIncr() As Integer
        Get

            NumAngleIncr = mvarNumAngleIncr

        End Get
        Set(ByVal value As Integer)

            ' AngleIncr splits a full 360-degree turn evenly. For example, 72 increments give 5
            ' degrees and 36 give 10.
            mvarNumAngleIncr = value

            ' Zero or negative counts set AngleIncr to 0 instead of dividing by zero or giving a
            ' negative step.
            If mvarNumAngleIncr > 0 Then
                AngleIncr = 360.0# / mvarNumAngleIncr
            Else
                AngleIncr = 0
            End If

        End Set
    End Property

    Public Property IsPumpControlling() As Boolean
        Get

            ' Returns False while the parent junction is bypassed, whatever the stored flag says.
            ' The setter always stores, so the stored flag shows again once bypass is cleared.
            ' ParentJctIndex must index a valid JctObj entry here.
            If JctObj(ParentJctIndex).SpecialCondition = JctSCbypass Then IsPumpControlling = False Else IsPumpControlling = mvarIsPumpControlling

        End Get
        Set(ByVal value As Boolean)

            mvarIsPumpControlling = value

        End Set
    End Property

    Public Property ControlType() As Integer
        Get

            ControlType = mvarControlType

        End Get
        Set(ByVal value As Integer)

            ' The field is stored before UpdateControlSettings is called, so that call runs with
            ' the new control type already in place.
            mvarControlType = value

            UpdateControlSettings()

        End Set
    End Property

    Public ReadOnly Property NumberParallelPumps() As Integer
        Get

            ' Only counts above 1 are passed through. For example, NumPumps of 3 gives 3, while 0,
            ' 1 or a negative series count such as -3 gives 1.
            If Me.NumPumps > 1 Then
                NumberParallelPumps = Me.NumPumps
            Else
                NumberParallelPumps = 1
            End If

        End Get
    End Property

    Public Property MotorEfficiency() As CRawDataSet
        Get

            MotorEfficiency = mvarMotorEfficiency

        End Get
        Set(ByVal value As CRawDataSet)

            mvarMotorEfficiency = value

        End Set
    End Property

    Public Property PolytropicConstant() As Single
        Get

            ' Alias of ThermalPercentage: both names read and write the same field, so setting one
            ' changes the other.
            PolytropicConstant = Me.ThermalPercentage

        End Get
        Set(ByVal value As Single)

            Me.ThermalPercentage = value

        End Set
    End Property

    Public Property VFDEfficiency() As CRawDataSet
        Get

            VFDEfficiency = mvarVFDEfficiency

        End Get
        Set(ByVal value As CRawDataSet)

            mvarVFDEfficiency = value

        End Set
    End Property

    Public ReadOnly Property BEP_Flow() As Single
        Get

            ' Converts the stored Double to Single; a value of 0 or below, including one that was
            ' never computed, reads as 0.
            If mvarBEP_Flow > 0 Then BEP_Flow = CSng(mvarBEP_Flow) Else BEP_Flow = 0
        End Get

    End Property

    Public ReadOnly Property BEP_DH() As Single
        Get

            ' Same clamping as BEP_Flow, applied to the stored best-efficiency head.
            If mvarBEP_DH > 0 Then BEP_DH = CSng(mvarBEP_DH) Else BEP_DH = 0
        End Get

    End Property

    Public ReadOnly Property MaxEfficiency() As Single
        Get

            ' Same clamping as BEP_Flow, applied to the stored maximum efficiency.
            If mvarMaxEfficiency > 0 Then MaxEfficiency = CSng(mvarMaxEfficiency) Else MaxEfficiency = 0

        End Get
    End Property

    Public ReadOnly Property GetConstraintIndexForJunction(ByVal ConstraintName As String) As Integer
        Get

            ' Same search as FindConstraint but returns the position itself. It gives 0 when
            ' nothing matches or there are no constraints, which works because index 0 is never
            ' used for a stored name.
            If EXE_Mode Then On Error Resume Next

            Dim f As Integer

            GetConstraintIndexForJunction = 0

            For f = 1 To mvarNumConstraints

                If mvarConstraintName(f) = ConstraintName Then
                    GetConstraintIndexForJunction = f
                    Exit For
                End If

            Next f

        End Get
    End Property

    Public ReadOnly Property NumMDParams() As Integer
        Get

            NumMDParams = mvarNumMDParameters

        End Get

    End Property

    Public ReadOnly Property MDParam(ByVal Index As Integer) As Integer
        Get

            If EXE_Mode Then On Error Resume Next

            ' An index outside 1 to mvarNumMDParameters leaves the result at its default of 0.
            If Index > 0 And Index <= mvarNumMDParameters Then MDParam = mvarMDParameters(Index)

        End Get
    End Property

    '------------------
    Public ReadOnly Property SealDragName(ByVal Index As Integer) As String
        Get

            If EXE_Mode Then On Error Resume Next

            ' An out-of-range index leaves the result at Nothing.
            If Index > 0 And Index <= Me.NumSealDrags Then SealDragName = mvarSealDragName(Index)

        End Get
    End Property

    Public ReadOnly Property SealDrag(ByVal Index As Integer) As String
        Get

            If EXE_Mode Then On Error Resume Next

            ' The drag is stored as Single and returned as text through ToSTR; an out-of-range
            ' index gives Nothing.
            If Index > 0 And Index <= Me.NumSealDrags Then SealDrag = ToSTR(mvarSealDrag(Index))

        End Get
    End Property

    Public ReadOnly Property SealDragUnits(ByVal Index As Integer) As String
        Get

            If EXE_Mode Then On Error Resume Next

            ' Same range check as SealDragName, applied to the units array.
            If Index > 0 And Index <= Me.NumSealDrags Then SealDragUnits = mvarSealDragUnits(Index)

        End Get
    End Property
    '------------------

    Public ReadOnly Property NumConfigs() As Integer
        Get

            NumConfigs = mvarNumConfigs

        End Get
    End Property

    Public Property ImpellerData() As Single
        Get

            ImpellerData = mvarImpellerData

        End Get
        Set(ByVal NewImpellerData As Single)

            ' Select Case tests the branches in order, so a value of 1000 or more never reaches
            ' the ratio branch. Traces: 1001 gives type 0; 0.85 gives type 1, so ImpellerRatio
            ' reads 0.85; -250 gives type 2, so ImpellerSize reads 250.
            mvarImpellerData = NewImpellerData
            Select Case mvarImpellerData
                Case Is >= 1000
                    mvarImpellerVariationType = 0
                    ' Base return
                Case Is > 0
                    mvarImpellerVariationType = 1
                    ' Impeller ratio
                Case Is < 0
                    mvarImpellerVariationType = 2
                    ' Impeller diameter
                Case Else
                    ' Exactly zero lands here and is treated like the base impeller.
                    mvarImpellerVariationType = 0
            End Select
        End Set
    End Property

    Public Property NumPumps() As Integer
        Get

            NumPumps = mvarNumPumps

        End Get
        Set(ByVal value As Integer)

            ' Stored as given; the sign and size are interpreted by NumberParallelPumps and
            ' NumberSeriesPumps.
            mvarNumPumps = value

        End Set
    End Property

    Public Property OptimizeFlag() As Integer
        Get

            OptimizeFlag = mvarOptimizeFlag

        End Get
        Set(ByVal NewOptimizeFlag As Integer)

            If EXE_Mode Then On Error Resume Next

            mvarOptimizeFlag = NewOptimizeFlag

        End Set
    End Property

    Public Property TransientSpecialCondition() As Integer
        Get

            TransientSpecialCondition = mvarTransientSpecialCondition

        End Get
        Set(ByVal NewValue As Integer)

            ' The value is pushed onto the parent junction only when ParentJctIndex is above 0.
            ' Before a parent is assigned it stays local and is not copied later by this setter.
            mvarTransientSpecialCondition = NewValue
            If ParentJctIndex > 0 Then JctObj(ParentJctIndex).TransientSpecialCondition = mvarTransientSpecialCondition

        End Set
    End Property

    Public Property TransientData(ByVal Index As Integer) As CRawDataSet
        Get

            ' No range check here, and no On Error guard either, so a bad index throws even in
            ' EXE_Mode.
            TransientData = mvarTransientData(Index)

        End Get
        Set(ByVal Value As CRawDataSet)

            mvarTransientData(Index) = Value

        End Set
    End Property

    Public Property EventFirstLocation(ByVal Index As Integer) As Integer
        Get

            ' Like every event accessor below, this reads or writes the array slot directly with
            ' no range check or error guard.
            EventFirstLocation = mvarEventFirstLocation(Index)

        End Get
        Set(ByVal NewEventFirstLocation As Integer)

            mvarEventFirstLocation(Index) = NewEventFirstLocation

        End Set
    End Property

    Public Property EventFirstObject(ByVal Index As Integer) As Integer
        Get

            EventFirstObject = mvarEventFirstObject(Index)

        End Get
        Set(ByVal NewEventFirstObject As Integer)

            mvarEventFirstObject(Index) = NewEventFirstObject

        End Set
    End Property

    Public Property EventFirstObjectIndex(ByVal Index As Integer) As Integer
        Get

            EventFirstObjectIndex = mvarEventFirstObjectIndex(Index)

        End Get
        Set(ByVal NewEventFirstObjectIndex As Integer)

            mvarEventFirstObjectIndex(Index) = NewEventFirstObjectIndex

        End Set
    End Property

    Public Property EventOperator(ByVal Index As Integer) As Integer
        Get

            EventOperator = mvarEventOperator(Index)

        End Get
        Set(ByVal NewEventOperator As Integer)

            mvarEventOperator(Index) = NewEventOperator

        End Set
    End Property

    Public Property EventParameter(ByVal Index As Integer) As Integer
        Get

            EventParameter = mvarEventParameter(Index)

        End Get
        Set(ByVal NewEventParameter As Integer)

            mvarEventParameter(Index) = NewEventParameter

        End Set
    End Property

    Public Property EventSecondLocation(ByVal Index As Integer) As Integer
        Get

            EventSecondLocation = mvarEventSecondLocation(Index)

        End Get
        Set(ByVal NewEventSecondLocation As Integer)

            mvarEventSecondLocation(Index) = NewEventSecondLocation

        End Set
    End Property

    Public Property EventSecondObject(ByVal Index As Integer) As Integer
        Get

            EventSecondObject = mvarEventSecondObject(Index)

        End Get
        Set(ByVal NewEventSecondObject As Integer)

            mvarEventSecondObject(Index) = NewEventSecondObject

        End Set
    End Property

    Public Property EventSecondObjectIndex(ByVal Index As Integer) As Integer
        Get

            EventSecondObjectIndex = mvarEventSecondObjectIndex(Index)

        End Get
        Set(ByVal NewEventSecondObjectIndex As Integer)

            mvarEventSecondObjectIndex(Index) = NewEventSecondObjectIndex

        End Set
    End Property


    Public ReadOnly Property IsControlDischargePressurePump() As Boolean
        Get

            ' Reports False under the parent's bypass special condition, otherwise the flag stored
            ' for discharge pressure control; reads the parent through JctObj(ParentJctIndex).
            If JctObj(ParentJctIndex).SpecialCondition = JctSCbypass Then IsControlDischargePressurePump = False Else IsControlDischargePressurePump = mvarIsControlDischargePressurePump

        End Get
    End Property

    Public ReadOnly Property IsControlDischargePressurePump(ByVal ParentJct As CJctCommon) As Boolean
        Get

            ' Overload that takes the parent junction directly, so the result does not depend on
            ' ParentJctIndex or the JctObj lookup.
            If ParentJct.SpecialCondition = JctSCbypass Then IsControlDischargePressurePump = False Else IsControlDischargePressurePump = mvarIsControlDischargePressurePump

        End Get
    End Property

    Public ReadOnly Property IsControlSuctionPressurePump() As Boolean
        Get

            ' Same bypass rule as IsControlDischargePressurePump, applied to the suction pressure
            ' control flag.
            If JctObj(ParentJctIndex).SpecialCondition = JctSCbypass Then IsControlSuctionPressurePump = False Else IsControlSuctionPressurePump = mvarIsControlSuctionPressurePump

        End Get
    End Property

    Public ReadOnly Property IsControlSuctionPressurePump(ByVal ParentJct As CJctCommon) As Boolean
        Get

            ' Overload taking the parent directly, as for the discharge version.
            If ParentJct.SpecialCondition = JctSCbypass Then IsControlSuctionPressurePump = False Else IsControlSuctionPressurePump = mvarIsControlSuctionPressurePump

        End Get
    End Property
    Public Property EventValue(ByVal Index As Integer) As Single
        Get

            EventValue = mvarEventValue(Index)

        End Get
        Set(ByVal NewEventValue As Single)

            mvarEventValue(Index) = NewEventValue

        End Set
    End Property

    Public Property EventValueUnits(ByVal Index As Integer) As String
        Get

            EventValueUnits = mvarEventValueUnits(Index)

        End Get
        Set(ByVal NewEventValueUnits As String)

            mvarEventValueUnits(Index) = NewEventValueUnits

        End Set
    End Property

    Public Property RepeatTransient(ByVal Index As Integer) As Boolean
        Get

            RepeatTransient = mvarRepeatTransient(Index)

        End Get
        Set(ByVal NewRepeatTransient As Boolean)

            mvarRepeatTransient(Index) = NewRepeatTransient

        End Set
    End Property

    Public Property PumpConfig(ByVal Index As Integer) As CPumpConfiguration
        Get

            If EXE_Mode Then On Error Resume Next

            ' Out-of-range reads return Nothing.
            If Index > 0 And Index <= mvarNumConfigs Then PumpConfig = mvarPumpConfig(Index)

        End Get
        Set(ByVal NewPumpConfig As CPumpConfiguration)

            If EXE_Mode Then On Error Resume Next

            ' Out-of-range writes are silently dropped, so this cannot add a configuration;
            ' mvarNumConfigs and the array must already cover the index.
            If Index > 0 And Index <= mvarNumConfigs Then mvarPumpConfig(Index) = NewPumpConfig

        End Set
    End Property

    Public ReadOnly Property ConstraintName(ByVal Index As Integer) As String
        Get

            If EXE_Mode Then On Error Resume Next

            ' Any index outside 1 to mvarNumConstraints returns an empty string instead of
            ' raising.
            If Index <= 0 Or Index > mvarNumConstraints Then
                ConstraintName = ""
            Else
                ConstraintName = mvarConstraintName(Index)
            End If

        End Get
    End Property

    Public ReadOnly Property NumConstraints() As Integer
        Get

            NumConstraints = mvarNumConstraints

        End Get
    End Property

    Public Property NominalEfficiencyDecimal() As Single
        Get

            'Nominal Efficiency expressed as a decimal
            NominalEfficiencyDecimal = mvarNominalEfficiencyDecimal

        End Get
        Set(ByVal NewNominalEfficiencyDec As Single)

            mvarNominalEfficiencyDecimal = NewNominalEfficiencyDec

        End Set
    End Property

    Public Property DesignFlowHead() As Single
        Get

            'Rated Flow/Head
            DesignFlowHead = mvarDesignFlowHead

        End Get
        Set(ByVal NewDesignFlowHead As Single)

            ' Both compressor flow fields are reset to 0 first, so a change of units family leaves
            ' no value from the previous family. Then only the form that matches the units family
            ' is filled.
            mvarDesignFlowHead = NewDesignFlowHead

            'Compressor Pump Rated Flow conversion
            mvarCompressorDesignFlow = 0.0#
            mvarCompressorDesignFlowVol = 0.0#

            ' Calculate only if a valid units type is defined
            If UnitsExist(Me.DesignFlowHeadUnits) Then

                ' using these instead of Me.FlowUnits to ensure it uses the same units in the HGL solver
                If UNITS.IsUnitsInFamily(4, Me.DesignFlowHeadUnits) Then
                    ' Units in family 4 are converted with Convert_To_CFS into the volumetric
                    ' form, and the mass form stays 0. For example, with a factor of 2 for the
                    ' units, an entry of 10 stores 20.
                    mvarCompressorDesignFlowVol = Me.DesignFlowHead * UNITS.Convert_To_CFS(mvarDesignFlowHeadUnits)

                ElseIf UNITS.IsUnitsInFamily(5, Me.DesignFlowHeadUnits) Then
                    ' Units in family 5 are converted with Convert_To_lbm_s into the mass form,
                    ' and the volumetric form stays 0.
                    mvarCompressorDesignFlow = Me.DesignFlowHead * UNITS.Convert_To_lbm_s(mvarDesignFlowHeadUnits)

                End If

            End If

            ' Set after the branch, so the solver copy is 0 whenever the units are unrecognised or
            ' outside family 4.
            mvarCompressorDesignFlowVolSolver = mvarCompressorDesignFlowVol


        End Set
    End Property

    Public Property DesignFlowHeadUnits() As String
        Get

            DesignFlowHeadUnits = mvarDesignFlowHeadUnits

        End Get
        Set(ByVal NewDesignFlowHeadUnits As String)

            ' Repeats the DesignFlowHead computation from the current value. Whichever of value
            ' and units is set last produces the final flows, so the order of assignment does not
            ' matter once both are set.
            mvarDesignFlowHeadUnits = NewDesignFlowHeadUnits


            'Compressor Pump Rated Flow Conversion
            mvarCompressorDesignFlow = 0.0#
            mvarCompressorDesignFlowVol = 0.0#

            ' Calculate only if a valid units type is defined
            If CommonStrings.UnitsExist(Me.DesignFlowHeadUnits) Then

                ' using these instead of Me.FlowUnits to ensure it uses the same units in the HGL solver
                If UNITS.IsUnitsInFamily(4, mvarDesignFlowHeadUnits) Then
                    ' Uses the design value already stored; if the value has not been set yet,
                    ' this yields 0 until the DesignFlowHead setter runs.
                    mvarCompressorDesignFlowVol = Me.DesignFlowHead * UNITS.Convert_To_CFS(mvarDesignFlowHeadUnits)

                ElseIf UNITS.IsUnitsInFamily(5, mvarDesignFlowHeadUnits) Then
                    mvarCompressorDesignFlow = Me.DesignFlowHead * UNITS.Convert_To_lbm_s(mvarDesignFlowHeadUnits)

                End If

            End If

            mvarCompressorDesignFlowVolSolver = mvarCompressorDesignFlowVol

        End Set
    End Property

    Public Property PumpType() As Integer
        Get

            PumpType = mvarPumpType

        End Get
        Set(ByVal NewPumpType As Integer)

            mvarPumpType = NewPumpType

            ' Types 1 and 2 mark a fixed-flow pump and types 0, 3, 4 and 5 clear the flag. Any
            ' other value leaves the previous flag in place.
            Select Case mvarPumpType
                Case 0, 3, 4, 5

                    mvarIsFixedFlowPump = False

                Case 1, 2

                    mvarIsFixedFlowPump = True

            End Select

            ' For any type other than 0, ImpellerData becomes 1001. Through the ImpellerData
            ' setter this makes ImpellerVariationType 0, so ImpellerRatio reads 1 and ImpellerSize
            ' reads -1 for those types.
            If Not mvarPumpType = 0 Then ImpellerData = 1001

        End Set
    End Property

    Public ReadOnly Property IsFixedFlowPump() As Boolean
        Get

            ' Bypass on the parent junction hides the fixed-flow flag; the stored flag is
            ' unchanged and shows again after bypass ends.
            If JctObj(ParentJctIndex).SpecialCondition = JctSCbypass Then IsFixedFlowPump = False Else IsFixedFlowPump = mvarIsFixedFlowPump

        End Get
    End Property

    Public ReadOnly Property IsControlFlowPump() As Boolean
        Get

            ' Same bypass rule, applied to the flow-control flag.
            If JctObj(ParentJctIndex).SpecialCondition = JctSCbypass Then IsControlFlowPump = False Else IsControlFlowPump = mvarIsControlFlowPump

        End Get
    End Property

    Public ReadOnly Property PumpControlPressure(Optional ByVal DynPressure As Single = 0) As Single
        Get

            ' A ControlPressureStagnation of 0 returns the stored control pressure; any other
            ' value adds DynPressure. For example, with 40 stored and DynPressure 3 this gives 40
            ' or 43. With the default DynPressure of 0 both modes give 40.
            If Me.ControlPressureStagnation = 0 Then
                Return mvarPumpControlPressure
            Else
                Return mvarPumpControlPressure + DynPressure
            End If

        End Get
    End Property

    Public ReadOnly Property PumpControlFlow() As Single
        Get

            PumpControlFlow = mvarPumpControlFlow

        End Get
    End Property

    Public Property ControlIfExceeded() As Integer
        Get

            ControlIfExceeded = mvarControlIfExceeded

        End Get
        Set(ByVal NewControlIfExceeded As Integer)

            ' Stored before UpdateControlSettings is called, as in the ControlType setter.
            mvarControlIfExceeded = NewControlIfExceeded

            UpdateControlSettings()

        End Set
    End Property

    Public ReadOnly Property NumberSeriesPumps() As Integer
        Get

            ' Only counts below -1 are turned into a positive series count. For example, NumPumps
            ' of -4 gives 4, while -1, 0 or any positive count gives 1.
            If Me.NumPumps < -1 Then
                NumberSeriesPumps = System.Math.Abs(Me.NumPumps)
            Else
                NumberSeriesPumps = 1
            End If

        End Get
    End Property

    Public Property NominalEfficiency() As Single
        Get

            'Nominal Efficiency expressed as a percent
            NominalEfficiency = mvarNominalEfficiency

        End Get
        Set(ByVal NewNominalEfficiency As Single)

            ' The decimal form is recomputed only when the units are recognised; otherwise the
            ' previous decimal remains.
            mvarNominalEfficiency = NewNominalEfficiency

            ' Calculate only if a valid units type is defined
            If UnitsExist(mvarNominalEfficiencyUnits) Then
                mvarNominalEfficiencyDecimal = Me.NominalEfficiency * UNITS.Convert_To_Decimal(Me.NominalEfficiencyUnits)
            End If

        End Set
    End Property

    Public Property NominalEfficiencyUnits() As String
        Get

            NominalEfficiencyUnits = mvarNominalEfficiencyUnits

        End Get
        Set(ByVal NewNominalEfficiencyUnits As String)

            ' Recomputes the decimal from the stored efficiency, so setting value and units in
            ' either order ends with the same decimal.
            mvarNominalEfficiencyUnits = NewNominalEfficiencyUnits

            ' Calculate only if a valid units type is defined
            If UnitsExist(mvarNominalEfficiencyUnits) Then
                mvarNominalEfficiencyDecimal = Me.NominalEfficiency * UNITS.Convert_To_Decimal(Me.NominalEfficiencyUnits)
            End If

        End Set
    End Property

    Public ReadOnly Property ImpellerRatio() As Single
        Get

            ' Types 0 and 2 return 1, and type 1 returns ImpellerData itself. For example,
            ' ImpellerData 0.9 gives 0.9, while ImpellerData -250 (type 2) gives 1.
            Select Case Me.ImpellerVariationType
                Case 0, 2
                    ImpellerRatio = 1 ' For cases where no impeller trimmings are considered or when impeller diameter is obtained directly.
                Case 1
                    ImpellerRatio = Me.ImpellerData
            End Select
        End Get
    End Property

    Public ReadOnly Property ImpellerSize() As Single
        Get

            ' Types 0 and 1 return -1, and type 2 returns the magnitude of ImpellerData. For
            ' example, -250 gives 250, while 0.9 (type 1) gives -1.
            Select Case Me.ImpellerVariationType
                Case 0, 1
                    ImpellerSize = -1 ' For cases where no impeller diameter is considered or when impeller trimmings are used.
                Case 2
                    ImpellerSize = System.Math.Abs(Me.ImpellerData)
            End Select
        End Get
    End Property

    Public ReadOnly Property ImpellerVariationType() As Integer
        Get

            ' ----------------------------------------------------------------------------
            ' 0 - No Impeller Variation Considered - Base Impeller Is Used
            ' 1 - Impeller Ratio Entered
            ' 2 - Impeller Diameter Entered
            ' ----------------------------------------------------------------------------
            ImpellerVariationType = mvarImpellerVariationType

        End Get

    End Property

    Public Property PumpListName() As String
        Get

            PumpListName = mvarPumpListName

        End Get
        Set(ByVal NewPumpListName As String)

            If Not mvarPumpListName = NewPumpListName Then

                mvarPumpListName = NewPumpListName

            End If

        End Set
    End Property

    Public Function RemoveConstraint(ByRef ConstraintName As String, ByRef ConstraintIndex As Integer) As Boolean

        If EXE_Mode Then On Error Resume Next
        Dim i As Integer

        'Move all higher constraints to beneath it
        If ConstraintIndex < mvarNumConstraints Then

            ' Each name above the removed slot moves down one place. For example, with A, B and C
            ' and ConstraintIndex 1, B moves to slot 1 and C to slot 2, and the loop ends with i
            ' at 3.
            For i = ConstraintIndex To (mvarNumConstraints - 1)

                mvarConstraintName(i) = mvarConstraintName(i + 1)

            Next i

        End If

        'Erase last constraint
        mvarConstraintName(i) = ""
        ' In that example slot 3 is cleared and the count drops to 2, so later searches stop at
        ' slot 2.
        mvarNumConstraints = mvarNumConstraints - 1
        ' ReDim Preserve trims the array to the new upper bound and keeps the elements up to it,
        ' here slots 0 to 2.
        ReDim Preserve mvarConstraintName(mvarNumConstraints)
        RemoveConstraint = True

    End Function


    Public Function GetSpeedRatio() As Single


    End Function
    Public Function GetImpellerDiameterRatio() As Single


    End Function


End Class
