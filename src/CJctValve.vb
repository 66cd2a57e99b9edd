' Holds the state of a valve junction as plain fields: user-entered settings with their unit
' strings, back pressure and port data, event and constraint arrays, values kept for the solver,
' and flags describing what the junction type supports. Apart from one method that turns an
' Integer into the private load flag, only storage is declared, so every field starts at its type
' default (zero, False or Nothing) until it is assigned.
Partial Friend Class CJctValve

#Region " Variables "

    Private mvarExitType As Integer
    Private mvarLossType As Integer

    Public PressureType As Integer 'What traces--static or total
    Public PressureUnits As String
    Public FlowType As Integer 'What traces--flow or flow & pressure
    Public FlowUnits As String
    Public MaxGraphX As Single 'needed for transient area plot
    Public CvKvFromTable As Integer

    ''' <summary>
    ''' A Single, so it starts at 0 until assigned, and no range is enforced where it is declared.
    ''' </summary>
    Public PctOpen As Single

    Private mvarOpenPctInfo As CRawDataSet
    ''' <summary>
    ''' Typed by the GlobalMod enum, so it starts at that enum's numeric value 0.
    ''' </summary>
    Public OpenPctProfile As GlobalMod.OpenPctProfileEnum

    Public CurveFitType As Integer
    Public NumCurveFitConsts As Integer

    ''' <summary>
    ''' Declared without bounds, so it is Nothing until dimensioned, and nothing here ties its
    ''' length to NumCurveFitConsts.
    ''' </summary>
    Private mvarCurveFitConstant() As Single

    Public BackPressureType As Integer

    Public BackPressure As Single

    Public BackPressureUnits As String

    Public BackTemperature As Single

    Public BackTemperatureUnits As String

    Public RedPortType As Integer

    Public PortDia As Single

    Public InletAngle As Single

    Public OutletAngle As Single

    Public RedPortUnits As String

    ''' <summary>
    ''' Both names on this line are Public Boolean fields and start False.
    ''' </summary>
    Public AngleSame, UseRedPortLoss As Boolean

    Private mvarRestrictedArea As Single 'open area available at init.

    Private mvarRestrictedAreaUnits As String

    Private mvarXTUser As Single

    ''' <summary>
    ''' The user loss values and the mvarSolverLossValue fields are separate storage, so setting a
    ''' solver value leaves the entered value unchanged.
    ''' </summary>
    Private mvarUserLossValue As Single

    Private mvarUserLossValue2 As Single

    Private mvarUserLossValue3 As Single

    Public Darby3KLossType As Integer
    Public EquivLengthLossType As Integer

    Private mvarBaseAreaType As Integer

    Private mvarBaseAreaValue As Single

    Private mvarBaseAreaUnits As String

    Public FD As Single 'Darcy friction factor
    Public FL As Single

    Private mvarID As Single 'internal diameter of valve
    Private mvarIDUnits As String


    Public SpecialLossType As Integer

    Public ValveSource As GlobalMod.valveSourceEnum

    Public AddLossID As Integer
    Public AddLossIndex As Integer

    Private mvarLossMultipliers As CRawDataSet
    Public GroveFlexflowUsed As Boolean

    ''' <summary>
    ''' An array of CRawDataSet references, so both the array and each of its elements start as
    ''' Nothing.
    ''' </summary>
    Private mvarTransientData() As CRawDataSet
    Public PctDependentValues As Integer
    Private mvarTransientSpecialCondition As Integer 'special condition type
    Private mvarRepeatTransient() As Integer
    Public AbsoluteTime As Integer
    Public XtSource As Integer

    ''' <summary>
    ''' These event arrays are declared without bounds, so each one is Nothing until dimensioned,
    ''' and indexing one before that throws a NullReferenceException.
    ''' </summary>
    Private mvarEventParameter() As Integer
    Private mvarEventOperator() As Integer
    Private mvarEventValue() As Single
    Private mvarEventValueUnits() As String
    Private mvarEventFirstLocation() As Integer
    Private mvarEventFirstObject() As Integer 'object which the object is charged to
    Private mvarEventSecondLocation() As Integer
    Private mvarEventSecondObject() As Integer

    Private mvarOptimizeFlag As Integer

    Private mvarNumConstraints As Integer
    ''' <summary>
    ''' Nothing until dimensioned, and mvarNumConstraints is a separate count that nothing here
    ''' keeps in step with this array's length.
    ''' </summary>
    Private mvarConstraintName() As String

    Public JctCostDBDesc As String

    Public RefDensityType As GlobalMod.refdensityEnum
    Public RefDensityUserValue As Single
    Public RefDensityUserUnits As String

    ''' <summary>
    ''' Unlike the user-entered values, which are paired with Units strings, this field and
    ''' RestrictedAreaSqFt carry the unit in their names and have no units field of their own.
    ''' </summary>
    Private mvarBaseAreaSqFt As Single
    Private mvarSolverLossValue As Single
    Private mvarSolverLossValue2 As Single
    Private mvarSolverLossValue3 As Single

    Public ValveState As Integer
    Public RestrictedAreaSqFt As Single

    Public XtSolver As Single
    Public XtpSolver As Single
    Public IDSolver As Single
    Private ZetaSum As Single

    Public FP As Single   'pressure recovery factor
    Public FR As Single    'Reynolds correction factor
    Public ReV As Single  'Reynolds number
    Private mvarOpenPctSolver As Single
    Private mvarXTSolver As Single

#End Region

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
    Public ParentJctIndex As Integer    'reference to GlobalMod array of valve types
    Public NumJctTypePipes As Integer
    Private mvarMaxNumPipes As Integer
    Public NumJctTypePopUpLines As Integer
    Private mvarStoredLossValueUser As Single
    Private mvarStoredElevation As Single
    Private mvarStoredRestrictedArea As Single
    Private mvarStoredPctOpen As Single

    Public TransientExists As Boolean
    Public SteadyCv As Single 'cv for init pass default
    Public SteadyKv As Single 'kv for init pass default
    Public SteadyK As Single 'K for init pass default
    Public LossAreaMultiplier As Single
    Public BackPressureSolver As Single
    Public CrackPressureDPSolver As Single
    Private lossMultDiamUnitFactor As Single
    Private mvarLossMultiplierValue As Single
    Private mvarCdAMultiplierValue As Single
    Private mvarFLMultiplierValue As Single
    Private mvarIDMultiplierValue As Single
    Public LastCv As Single
    Public LastKv As Single
    Public StartIndex As Integer
    Public OutputVolFlowAcc As Single
    Public OutputMassFlowAcc As Single

    Private mvarNumPropDefs As Integer
    Private mvarPropDefString() As String
    Private mvarPropDefStatus() As Integer
    Private mvarEventFirstObjectIndex() As Integer
    Private mvarEventSecondObjectIndex() As Integer

    Private mvarNumMDParameters As Integer
    Private mvarMDParameters() As Integer
    ''' <summary>
    ''' An object reference, so it is Nothing until an instance is assigned.
    ''' </summary>
    Private mvarMDStore As CDynArray
    Private mvarDataOrigin() As String

    Private mvarDataOriginDisplay() As String

    Private RedPortTypeNames() As String

    Private LoadFlag As Boolean 'for passing to CPipe
    ''' <summary>
    ''' Assigning the Integer to the Boolean field uses Visual Basic's implicit conversion, so 0
    ''' stores False and any other value, such as 1 or -1, stores True; the argument is passed ByRef
    ''' but is never changed.
    ''' </summary>
    Public Sub SetLoadFlagForObj(ByRef LoadFlagValue As Integer)
        LoadFlag = LoadFlagValue
    End Sub


End Class
