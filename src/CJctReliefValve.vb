' Holds the configuration and working state of a relief valve junction as one Friend class with no
' methods of its own. Most members are public fields. The rest are properties that read and write
' a private backing field with no checks or side effects. Measured values are stored as Single,
' with their units held in separate String members. Integer members hold type codes. Array and
' object members are declared but never created here, so code that uses this class must size and
' assign them before reading them.
Partial Friend Class CJctReliefValve
    ''' <summary>
    ''' Integer fields start at 0, so a type code that was never assigned reads as 0 rather than
    ''' failing.
    ''' </summary>
    Public ValveType As Integer
    Public LossType As Integer

    Public PressureType As Integer
    ''' <summary>
    ''' A String member is Nothing until it is assigned, so code that compares or concatenates a
    ''' units value should expect Nothing on a fresh instance.
    ''' </summary>
    Public PressureUnits As String

    Public FlowType As Integer
    Public FlowUnits As String

    ''' <summary>
    ''' MaxGraphX starts at 0 and is not derived from any other member here.
    ''' </summary>
    Public MaxGraphX As Single
    Private _OpeningType As Integer
    ''' <summary>
    ''' The getter and setter only pass the value through, so any Integer is accepted, including
    ''' negative or out-of-range codes.
    ''' </summary>
    Public Property OpeningType As Integer
        Get
            Return _OpeningType
        End Get
        Set(ByVal value As Integer)
            _OpeningType = value
        End Set
    End Property

    Private _ClosingType As Integer
    Public Property ClosingType As Integer
        Get
            Return _ClosingType
        End Get
        Set(ByVal value As Integer)
            _ClosingType = value
        End Set
    End Property

    Private _Balanced As Boolean
    ''' <summary>
    ''' Defaults to False; setting it changes no other member.
    ''' </summary>
    Public Property Balanced As Boolean
        Get
            Return _Balanced
        End Get
        Set(ByVal value As Boolean)
            _Balanced = value
        End Set
    End Property

    Private _VariableDataType As Integer
    Public Property VariableDataType As Integer
        Get
            Return _VariableDataType
        End Get
        Set(ByVal value As Integer)
            _VariableDataType = value
        End Set
    End Property

    Private _OverPressure As Single
    ''' <summary>
    ''' The setter stores the number exactly as given. Changing OverPressureUnits afterwards does
    ''' not rescale it, so the value and its units must be updated together.
    ''' </summary>
    Public Property OverPressure As Single
        Get
            Return _OverPressure
        End Get
        Set(ByVal value As Single)
            _OverPressure = value
        End Set
    End Property

    Private _OverPressureUnits As String
    Public Property OverPressureUnits As String
        Get
            Return _OverPressureUnits
        End Get
        Set(ByVal value As String)
            _OverPressureUnits = value
        End Set
    End Property

    Private _BlowdownPressure As Single
    ''' <summary>
    ''' BlowdownPressure is stored independently of OverPressure and of CrackPressure; nothing here
    ''' requires any order between these pressures.
    ''' </summary>
    Public Property BlowdownPressure As Single
        Get
            Return _BlowdownPressure
        End Get
        Set(ByVal value As Single)
            _BlowdownPressure = value
        End Set
    End Property

    Private _BlowdownPressureUnits As String
    Public Property BlowdownPressureUnits As String
        Get
            Return _BlowdownPressureUnits
        End Get
        Set(ByVal value As String)
            _BlowdownPressureUnits = value
        End Set
    End Property

    Private _UseRemoteSensing As Boolean
    ''' <summary>
    ''' UseRemoteSensing, RemotePipeNumber and RemoteLocationType are independent. Turning remote
    ''' sensing off leaves the pipe number and location type as they were.
    ''' </summary>
    Public Property UseRemoteSensing As Boolean
        Get
            Return _UseRemoteSensing
        End Get
        Set(ByVal value As Boolean)
            _UseRemoteSensing = value
        End Set
    End Property

    Private _RemotePipeNumber As Integer
    Public Property RemotePipeNumber As Integer
        Get
            Return _RemotePipeNumber
        End Get
        Set(ByVal value As Integer)
            _RemotePipeNumber = value
        End Set
    End Property

    Private _RemoteLocationType As Integer
    Public Property RemoteLocationType As Integer
        Get
            Return _RemoteLocationType
        End Get
        Set(ByVal value As Integer)
            _RemoteLocationType = value
        End Set
    End Property

    Private _PresetProfileType As Integer
    Public Property PresetProfileType As Integer
        Get
            Return _PresetProfileType
        End Get
        Set(ByVal value As Integer)
            _PresetProfileType = value
        End Set
    End Property

    Private _UseSurgeAnticipation As Boolean
    Public Property UseSurgeAnticipation As Boolean
        Get
            Return _UseSurgeAnticipation
        End Get
        Set(ByVal value As Boolean)
            _UseSurgeAnticipation = value
        End Set
    End Property

    Private _RemoteSetpointHigh As Single
    ''' <summary>
    ''' Nothing here requires RemoteSetpointHigh to be at least RemoteSetpointLow, and each has its
    ''' own units string, so the two may be in different units.
    ''' </summary>
    Public Property RemoteSetpointHigh As Single
        Get
            Return _RemoteSetpointHigh
        End Get
        Set(ByVal value As Single)
            _RemoteSetpointHigh = value
        End Set
    End Property

    Private _RemoteSetpointHighUnits As String
    Public Property RemoteSetpointHighUnits As String
        Get
            Return _RemoteSetpointHighUnits
        End Get
        Set(ByVal value As String)
            _RemoteSetpointHighUnits = value
        End Set
    End Property

    Private _RemoteSetpointLow As Single
    Public Property RemoteSetpointLow As Single
        Get
            Return _RemoteSetpointLow
        End Get
        Set(ByVal value As Single)
            _RemoteSetpointLow = value
        End Set
    End Property

    Private _RemoteSetpointLowUnits As String
    Public Property RemoteSetpointLowUnits As String
        Get
            Return _RemoteSetpointLowUnits
        End Get
        Set(ByVal value As String)
            _RemoteSetpointLowUnits = value
        End Set
    End Property

    Private _OpenedOnLowPressure As Boolean
    ''' <summary>
    ''' OpenedOnLowPressure and OpenedOnHighPressure are separate flags. Setting one never clears
    ''' the other, so both can be True at once.
    ''' </summary>
    Public Property OpenedOnLowPressure As Boolean
        Get
            Return _OpenedOnLowPressure
        End Get
        Set(ByVal value As Boolean)
            _OpenedOnLowPressure = value
        End Set
    End Property

    Private _OpenedOnHighPressure As Boolean
    Public Property OpenedOnHighPressure As Boolean
        Get
            Return _OpenedOnHighPressure
        End Get
        Set(ByVal value As Boolean)
            _OpenedOnHighPressure = value
        End Set
    End Property
    Private _ApplyOpenLimitToSurgeAnticipationOnly As Boolean
    ''' <summary>
    ''' A plain Boolean flag, False by default. It is stored separately from
    ''' ApplyOpeningRate_SurgeAnticipationOnly and is not linked to it.
    ''' </summary>
    Public Property ApplyOpenLimitToSurgeAnticipationOnly As Boolean
        Get
            Return _ApplyOpenLimitToSurgeAnticipationOnly
        End Get
        Set(ByVal value As Boolean)
            _ApplyOpenLimitToSurgeAnticipationOnly = value
        End Set
    End Property

    Public CurveFitType As Integer
    ''' <summary>
    ''' NumCurveFitConsts is a separate count. Nothing keeps it equal to the length of
    ''' mvarCurveFitConstant, which is Nothing until it is sized.
    ''' </summary>
    Public NumCurveFitConsts As Integer
    Private mvarCurveFitConstant() As Single
    Public ValveState As Integer

    Public CrackPressureType As Integer
    ''' <summary>
    ''' CrackPressure and CrackPressureSolver are separate fields. Assigning one does not update the
    ''' other, so they stay out of step until code sets both.
    ''' </summary>
    Public CrackPressure As Single
    Public CrackPressureUnits As String
    Public BackPressure As Single
    Public BackPressureUnits As String

    Private mvarRestrictedArea As Single
    Private mvarRestrictedAreaUnits As String
    Private mvarUserLossValue As Single
    Private mvarBaseAreaType As Integer
    Private mvarBaseAreaValue As Single
    Private mvarBaseAreaUnits As String
    Public FD As Single 'friction factor at design flow
    Public FL As Single 'friction factor at laminar flow

    Private mvarID As Single
    Private mvarIDUnits As String
    Public PctDependentValues As Integer
    Private mvarTransientSpecialCondition As Integer
    ''' <summary>
    ''' An object reference that is Nothing until assigned; it is not created with New here.
    ''' </summary>
    Private mvarLossMultipliers As CRawDataSet
    Private mvarOptimizeFlag As Integer
    ''' <summary>
    ''' mvarNumConstraints is a count held apart from mvarConstraintName. That array is Nothing
    ''' until sized, so the count alone does not show that storage exists.
    ''' </summary>
    Private mvarNumConstraints As Integer

    Private mvarConstraintName() As String
    Public JctCostDBDesc As String
    Public RefDensityType As GlobalMod.refdensityEnum
    Public RefDensityUserValue As Single
    Public RefDensityUserUnits As String
    Private mvarNumMDParameters As Integer
    ''' <summary>
    ''' mvarMDParameters is unsized and mvarMDStore is unassigned. mvarNumMDParameters starts at 0
    ''' and is not tied to either of them.
    ''' </summary>
    Private mvarMDParameters() As Integer
    Private mvarMDStore As CDynArray

    'Relief specific vars
    Public PrCrack As Single
    Public PrCrackLow As Single
    Private mvarBaseAreaSqFt As Single 'area value converted to sq ft for solving
    Private mvarSolverLossValue As Single 'loss value converted to solver units
    Public PrCrackDiff As Single
    Public PrBlowdown As Single
    Public PrBlowdownDiff As Single
    Public PrOverpressure As Single
    Public PrOverpressureDiff As Single
    Public SwitchRVToPressureControl As Boolean
    ''' <summary>
    ''' The four rate arrays are declared without bounds, so each is Nothing until sized.
    ''' NumberofRateDataPoints is a separate Integer, and nothing here makes it match their lengths.
    ''' </summary>
    Public FromRatePercent() As Single
    Public ToRatePercent() As Single
    Public MaxUserOpeningRate() As Single
    Public MaxUserClosingRate() As Single
    Public NumberofRateDataPoints As Integer
    ''' <summary>
    ''' ApplyOpeningRate and ApplyClosingRate default to False.
    ''' </summary>
    Public ApplyOpeningRate As Boolean
    Public ApplyClosingRate As Boolean
    Public ApplyOpeningRate_SurgeAnticipationOnly As Boolean
    Public RSpray As Single
    Public MDotSpray As Single
    Private mvarFlowAreaSolver As Single
    Private OrificeFlowAreaSqFt As Single
    Private mvarFlowArea As Single
    Private mvarFlowAreaUnits As String
    ''' <summary>
    ''' Enum-typed fields start at the zero value of their enum type.
    ''' </summary>
    Public CdADataSource As JUNCTION.effectiveorfareaSourceEnum
    Public API526Designation As JUNCTION.api526DesignationEnum
    Public RestrictedAreaSqFt As Single
    ''' <summary>
    ''' IsChoked starts False.
    ''' </summary>
    Public IsChoked As Boolean
    Public XtSolver As Single
    Public XtpSolver As Single
    Public IDSolver As Single
    ''' <summary>
    ''' ZetaSum is private and starts at 0.
    ''' </summary>
    Private ZetaSum As Single
    Public FP As Single
    Public FR As Single
    Public ReV As Single
    Public VariableCvValue As Single
    Public VariableXtValue As Single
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
    Private lossMultDiamUnitFactor As Single
    Private mvarLossMultiplierValue As Single 'Loss multiplier value that gets used in CheckJctData
    ''' <summary>
    ''' RawDataSetCv and RawDataSetCvXt are public references that start as Nothing. The private
    ''' mvarUserCvKv_XtInfo is likewise unassigned.
    ''' </summary>
    Public RawDataSetCv As CRawDataSet
    Private mvarUserCvKv_XtInfo As CRawDataSet
    Public RawDataSetCvXt As CRawDataSet
    Public MaxCv As Single
    Public MaxFlow As Single 'set in SetValveFlowArea - maximum flow in units of 1/2 flow area and 2/3 sonic velocity
    Public LastCVSolver As Single ' Solver State stored for transients use
    Private mvarCdAMultiplierValue As Single
    Private mvarFLMultiplierValue As Single
    Private mvarIDMultiplierValue As Single
    ''' <summary>
    ''' LoadFlag is private and starts False.
    ''' </summary>
    Private LoadFlag As Boolean
    Private mvarStoredLossValueUser As Single
    Private mvarStoredRestrictedArea As Single
    Public CrackPressureSolver As Single
    Public CrackPressureLowSolver As Single
    Public BackPressureSolver As Single
    Public BlowdownPressureSolver As Single
    Public OverpressureSolver As Single
    ''' <summary>
    ''' SteadyCV, SteadyKV and SteadyK are separate fields. Setting one does not derive the others.
    ''' </summary>
    Public SteadyCV As Single
    Public SteadyKV As Single
    Public SteadyK As Single
    Public TransientExists As Boolean
    Public TransientExistsOpening As Boolean
    Public TransientExistsClosing As Boolean
    ''' <summary>
    ''' AbsoluteTime is an Integer while TransientStartTime is a Single, so the two cannot be
    ''' compared without a conversion.
    ''' </summary>
    Public AbsoluteTime As Integer
    Public LossAreaMultiplier As Single
    Public OutputVolFlowAcc As Single
    Public OutputMassFlowAcc As Single
    Public DPValve As Single
    Public LastCv As Single
    Public LastKv As Single
    Public LastValveFlow As Single
    Public RDSetIndexCV As Integer
    Public FactorCvDP As Single
    Public StartIndex As Integer
    Public TransientState As Integer
    Public TransientStartTime As Single
    ''' <summary>
    ''' Friend access makes this field visible to other code in the same assembly but not outside
    ''' it.
    ''' </summary>
    Friend InternalBalancedRelaxation As Single
    Private mvarNumPropDefs As Integer
    ''' <summary>
    ''' mvarPropDefString and mvarPropDefStatus start as Nothing, and mvarNumPropDefs starts at 0.
    ''' None of the three is kept consistent with the others.
    ''' </summary>
    Private mvarPropDefString() As String
    Private mvarPropDefStatus() As Integer

End Class
