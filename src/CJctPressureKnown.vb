' Stores a known-pressure boundary and converts it for the solver. The user's pressure and
' temperature stay as entered. SetupInitialSolverData must run before a solve to fill
' PressureSolver, PressureSteady and LastPressure from them, and the solver can then update those
' working values through their properties. Per-pipe K factors and elevation differences live in
' fixed arrays indexed by pipe slot, which ExchangeData, ShiftPipeValues and the indexed
' properties share. Two transient data sets and two event definitions are indexed 0 and 1, and
' TransientExists and SteadyTransientConsistent check the first set against the steady settings.
Option Strict Off
Option Explicit On

''' <summary>
''' Known pressure junction (JctType 4): a boundary held at Pressure (stagnation or static,
''' Stagnation) and Temperature with the fluid FluidName, K factors in and out and an elevation
''' difference for each connected pipe, and two transient data sets (pressure vs. time, or percent
''' of the steady pressure when PctDependentValues is 1) started by time or by events. The solver
''' reads PressureSolver (psia) and TemperatureSolver (deg. R), which SetupInitialSolverData sets
''' from the user's values.
''' </summary>
Friend Class CJctPressureKnown
    Inherits CJctTypeBase

    ''' <summary>
    ''' Values stored in Stagnation, though that property accepts any Integer.
    ''' </summary>
    Friend Enum enumSTAGNATION
        STAGNATION = 0
        [STATIC] = 1
    End Enum

    ''' <summary>
    ''' The per-pipe arrays are declared with this upper bound, giving slots 0 to 25; ExchangeData
    ''' uses the slots from 1 upward.
    ''' </summary>
    Private Const MAX_PIPES As Integer = 25

    Private mvarStagnation As Integer
    Private mvarPressure As Single
    Private mvarPressureUnits As String = "None"
    Private mvarTemperature As Single
    Private mvarTemperatureUnits As String = "None"
    Private mvarFluidName As String = "None"
    Private mvarBalanceEnergy As Boolean
    Private mvarBalanceConcentration As Boolean
    Private mvarElevationDeltaUnits As String = "None"
    Private mvarPctDependentValues As Integer
    Private mvarAbsoluteTime As Integer
    Private mvarPeriodic As Integer
    Private mvarChoppedSine As Integer
    Private mvarFrequency As Single
    Private mvarAmplitude As Single
    Private mvarAmplitudeUnits As String = "None"
    ''' <summary>
    ''' Working values in solver units, set by SetupInitialSolverData and then open to the solver
    ''' through their properties.
    ''' </summary>
    Private mvarPressureSolver As Single
    Private mvarPressureSteady As Single
    Private mvarTemperatureSolver As Single
    Private mvarLastPressure As Single
    ''' <summary>
    ''' Cleared by each SetupInitialSolverData; nothing else in this class sets it.
    ''' </summary>
    Private mvarStaticKChoked As Boolean
    ''' <summary>
    ''' Event definitions, one for each transient data set at index 0 and 1; SetDefaults fills them
    ''' with -1, 0 or "None".
    ''' </summary>
    Private mvarEventParameter(1) As Integer
    Private mvarEventOperator(1) As Integer
    Private mvarEventValue(1) As Single
    Private mvarEventValueUnits(1) As String
    Private mvarEventFirstLocation(1) As Integer
    Private mvarEventFirstObject(1) As Integer
    Private mvarEventSecondLocation(1) As Integer
    Private mvarEventSecondObject(1) As Integer
    Private mvarRepeatTransient(1) As Boolean

    Private mvarRestrictedArea As Single
    Private mvarRestrictedAreaUnits As String = "None"
    ''' <summary>
    ''' Slot 0 is never exchanged; ShiftPipeValues treats a FromIndex of 0 as a request to zero the
    ''' target slot rather than reading this one.
    ''' </summary>
    Private mvarK_In(MAX_PIPES) As Single
    Private mvarK_Out(MAX_PIPES) As Single
    Private mvarElevationDelta(MAX_PIPES) As Single
    ''' <summary>
    ''' Both sets are created in SetDefaults, so the indexed properties and ExchangeData always find
    ''' an object unless ClearAllTransientData terminates one.
    ''' </summary>
    Private mvarTransientData(1) As CRawDataSet

    Public Sub New()
        SetDefaults()
    End Sub

    Protected Overrides ReadOnly Property TypeNumber() As Integer
        Get
            TypeNumber = JunctionTypeEnum.PRESSURE_KNOWN
        End Get
    End Property

    Public Overrides ReadOnly Property JctTypeVerNum() As Integer
        Get
            JctTypeVerNum = 1
        End Get
    End Property

    Public Overrides Function GetCustomHeader() As String
        GetCustomHeader = "ASSIGNED PRESSURE CUSTOM DATA"
    End Function

    Protected Overrides Function MinPipes() As Integer
        MinPipes = 1
    End Function

    Protected Overrides Function MaxPipes() As Integer
        MaxPipes = MAX_PIPES
    End Function

    ''' <summary>
    ''' Puts every field into a blank state; the transient sets are recreated and cleared to one Y
    ''' group, which drops any existing transient data.
    ''' </summary>
    Protected Overrides Sub SetDefaults()
        Dim i As Integer
        mvarStagnation = enumSTAGNATION.STAGNATION
        mvarPressure = 0
        mvarPressureUnits = "None"
        mvarTemperature = 0
        mvarTemperatureUnits = "None"
        mvarFluidName = "None"
        mvarBalanceEnergy = False
        mvarBalanceConcentration = False
        mvarRestrictedArea = 0
        mvarRestrictedAreaUnits = "None"
        mvarElevationDeltaUnits = "None"
        mvarPctDependentValues = 0
        mvarAbsoluteTime = 0
        mvarPeriodic = 0
        mvarChoppedSine = 0
        mvarFrequency = 0
        mvarAmplitude = 0
        mvarAmplitudeUnits = "None"
        For i = 0 To MAX_PIPES
            mvarK_In(i) = 0
            mvarK_Out(i) = 0
            mvarElevationDelta(i) = 0
        Next i
        For i = 0 To 1
            ' -1 marks an event field as undefined.
            mvarEventParameter(i) = -1
            mvarEventOperator(i) = -1
            mvarEventValue(i) = 0
            mvarEventValueUnits(i) = "None"
            mvarEventFirstLocation(i) = -1
            mvarEventFirstObject(i) = -1
            mvarEventSecondLocation(i) = -1
            mvarEventSecondObject(i) = -1
            mvarRepeatTransient(i) = False
            mvarTransientData(i) = New CRawDataSet
            ClearAllTransientData(i, False, 1)
        Next i
    End Sub

    ' The order the model import reads a known pressure junction in (ImpulseImport), then the
    ' fluid, temperature, balances and CdA.
    Protected Overrides Sub ExchangeData(ByVal IO As DataIO, ByVal CustomJctDataOnly As Boolean)
        Dim i As Integer
        Dim Flag As Integer
        If Not CustomJctDataOnly Then
            ' Only slots 1 up to the pipe count are exchanged, capped at 25, so values beyond the
            ' cap are not kept and a junction with no pipes exchanges none; with CustomJctDataOnly
            ' no per-pipe values are exchanged at all.
            For i = 1 To Math.Min(mvarNumJctTypePipes, MAX_PIPES)
                IO.Sng(mvarK_In(i))
                IO.Sng(mvarK_Out(i))
                IO.Sng(mvarElevationDelta(i))
            Next i
        End If
        IO.Int(mvarStagnation)
        IO.Sng(mvarPressure)
        IO.Word(mvarPressureUnits)
        IO.Word(mvarElevationDeltaUnits)
        IO.Int(mvarPctDependentValues)
        ' Inherited special-condition setting; TransientExists needs it to be above 0.
        IO.Int(mvarTransientSpecialCondition)
        For i = 0 To 1
            ' A Boolean goes through an Integer because the stream holds integers: True is written
            ' as -1, and any nonzero value read back becomes True.
            Flag = CInt(mvarRepeatTransient(i))
            IO.Int(Flag)
            mvarRepeatTransient(i) = (Flag <> 0)
        Next i
        IO.Int(mvarAbsoluteTime)
        IO.Int(mvarPeriodic)
        IO.Int(mvarChoppedSine)
        IO.Sng(mvarFrequency)
        IO.Sng(mvarAmplitude)
        IO.Word(mvarAmplitudeUnits)
        For i = 0 To 1
            IO.Int(mvarEventParameter(i))
            IO.Int(mvarEventOperator(i))
            IO.Sng(mvarEventValue(i))
            IO.Word(mvarEventValueUnits(i))
            IO.Int(mvarEventFirstLocation(i))
            IO.Int(mvarEventFirstObject(i))
            IO.Int(mvarEventSecondLocation(i))
            IO.Int(mvarEventSecondObject(i))
        Next i
        ' Both sets are exchanged whether or not a transient is in use.
        IO.DataSet(mvarTransientData(0))
        IO.DataSet(mvarTransientData(1))
        IO.Name(mvarFluidName)
        IO.Sng(mvarTemperature)
        IO.Word(mvarTemperatureUnits)
        Flag = CInt(mvarBalanceEnergy)
        IO.Int(Flag)
        mvarBalanceEnergy = (Flag <> 0)
        Flag = CInt(mvarBalanceConcentration)
        IO.Int(Flag)
        mvarBalanceConcentration = (Flag <> 0)
        IO.Sng(mvarRestrictedArea)
        IO.Word(mvarRestrictedAreaUnits)
    End Sub

    ''' <summary>
    ''' True because this type keeps the per-pipe arrays above.
    ''' </summary>
    Public Overrides Function JctHasPipeValues() As Boolean
        JctHasPipeValues = True
    End Function

    ''' <summary>
    ''' Moves a pipe's K factors and elevation difference from one slot to another; slot 0 clears
    ''' the target, OtherJctIndex takes them from another known pressure junction.
    ''' </summary>
    Public Overrides Sub ShiftPipeValues(ByRef FromIndex As Integer, ByRef ToIndex As Integer, Optional ByRef OtherJctIndex As Integer = -1)
        ' Under EXE_Mode an index outside 0 to 25 or a bad OtherJctIndex makes the failing
        ' statement be skipped instead of raising an error.
        If EXE_Mode Then On Error Resume Next
        ' The other-junction case is tested first, so with OtherJctIndex above 0 a FromIndex of 0
        ' copies that junction's slot 0 rather than clearing; the default -1 and 0 both mean this
        ' junction.
        If OtherJctIndex > 0 Then
            With JctObj(OtherJctIndex).JPresKnown
                mvarK_In(ToIndex) = .K_In(FromIndex)
                mvarK_Out(ToIndex) = .K_Out(FromIndex)
                mvarElevationDelta(ToIndex) = .ElevationDelta(FromIndex)
            End With
        ElseIf FromIndex = 0 Then
            mvarK_In(ToIndex) = 0
            mvarK_Out(ToIndex) = 0
            mvarElevationDelta(ToIndex) = 0
        Else
            ' The source slot keeps its values, and copying a slot onto itself leaves it
            ' unchanged.
            mvarK_In(ToIndex) = mvarK_In(FromIndex)
            mvarK_Out(ToIndex) = mvarK_Out(FromIndex)
            mvarElevationDelta(ToIndex) = mvarElevationDelta(FromIndex)
        End If
    End Sub

    Public Overrides Function JctSupportsSpecialCondition() As Boolean
        JctSupportsSpecialCondition = True
    End Function

    Public Overrides ReadOnly Property JctSupportsTransientData() As Boolean
        Get
            JctSupportsTransientData = True
        End Get
    End Property

    Public ReadOnly Property JctHasEvents() As Boolean
        Get
            JctHasEvents = True
        End Get
    End Property

    ''' <summary>
    ''' No range check here: an index outside 0 to 25 raises an out-of-range error.
    ''' </summary>
    Public Property K_In(ByVal Index As Integer) As Single
        Get
            K_In = mvarK_In(Index)
        End Get
        Set(ByVal Value As Single)
            mvarK_In(Index) = Value
        End Set
    End Property

    Public Property K_Out(ByVal Index As Integer) As Single
        Get
            K_Out = mvarK_Out(Index)
        End Get
        Set(ByVal Value As Single)
            mvarK_Out(Index) = Value
        End Set
    End Property

    Public Property ElevationDelta(ByVal Index As Integer) As Single
        Get
            ElevationDelta = mvarElevationDelta(Index)
        End Get
        Set(ByVal Value As Single)
            mvarElevationDelta(Index) = Value
        End Set
    End Property

    Public Property RestrictedArea() As Single
        Get
            RestrictedArea = mvarRestrictedArea
        End Get
        Set(ByVal Value As Single)
            mvarRestrictedArea = Value
        End Set
    End Property

    Public Property RestrictedAreaUnits() As String
        Get
            RestrictedAreaUnits = mvarRestrictedAreaUnits
        End Get
        Set(ByVal Value As String)
            mvarRestrictedAreaUnits = Value
        End Set
    End Property

#Region "Transient data"
    ''' <summary>Transient data set 0 or 1 (JctObj(i).JPresKnown(Index)).</summary>
    Default Public ReadOnly Property TransientData(ByVal Index As Integer) As CRawDataSet
        Get
            TransientData = mvarTransientData(Index)
        End Get
    End Property

    ''' <summary>
    ''' Returns the same object as TransientData and RS, so an edit made through any of the three
    ''' names is seen by all of them.
    ''' </summary>
    Public ReadOnly Property Transient(ByVal Index As Integer) As CRawDataSet
        Get
            Transient = mvarTransientData(Index)
        End Get
    End Property

    Public ReadOnly Property RS(ByVal Index As Integer) As CRawDataSet
        Get
            RS = mvarTransientData(Index)
        End Get
    End Property

    ''' <summary>
    ''' X units are set from the preferred-units table and Y group 1 units to "None"; with
    ''' TerminateObject the set is dropped and left as Nothing.
    ''' </summary>
    Public Sub ClearAllTransientData(ByRef Index As Integer, Optional ByRef TerminateObject As Boolean = False, Optional ByRef NumYGroups As Integer = 1)
        If TerminateObject Then
            mvarTransientData(Index) = Nothing
            Exit Sub
        End If
        ' A terminated set is recreated here, so clearing after termination leaves a usable empty
        ' set.
        If mvarTransientData(Index) Is Nothing Then mvarTransientData(Index) = New CRawDataSet
        With mvarTransientData(Index)
            .ClearAllXYData()
            .ResetNumYGroups(NumYGroups)
            .XUnits = ParameterData.PreferredUnits(24)
            .YUnits(1) = "None"
        End With
    End Sub

    ''' <summary>A transient is set and its first data set has points.</summary>
    Public ReadOnly Property TransientExists() As Boolean
        Get
            TransientExists = False
            ' Both a positive special-condition value and at least one point in set 0 are needed;
            ' set 1 is not looked at.
            If mvarTransientSpecialCondition <= 0 Then Exit Property
            If mvarTransientData(0) Is Nothing Then Exit Property
            TransientExists = mvarTransientData(0).NumDataPoints > 0
        End Get
    End Property

    ''' <summary>
    ''' With absolute transient data, the first transient value must be the steady pressure in the
    ''' same units; otherwise ErrorMessage says why and the result is False.
    ''' </summary>
    Public Function SteadyTransientConsistent(ByRef ParentObj As CJctCommon, ByRef ErrorMessage As String) As Boolean
        Dim FirstValue As Single
        SteadyTransientConsistent = True
        ErrorMessage = ""
        If EXE_Mode Then On Error Resume Next
        ' Percent data is relative to the steady pressure, so only absolute data is compared.
        If mvarPctDependentValues <> 0 Then Exit Function
        If mvarTransientData(0) Is Nothing OrElse mvarTransientData(0).NumDataPoints = 0 Then Exit Function
        ' The units must match as exact strings, so equal pressures written with different unit
        ' strings still fail.
        If mvarTransientData(0).YUnits(1) <> mvarPressureUnits Then
            ErrorMessage = "The units for pressure differ for the steady-state " & AddParen(mvarPressureUnits) & " and transient data " & AddParen(mvarTransientData(0).YUnits(1)) & " for this junction."
            SteadyTransientConsistent = False
            Exit Function
        End If
        FirstValue = mvarTransientData(0).YValue(1, 1)
        ' The tolerance is 0.1% of the pressure with a floor of 0.001: at 100 a first value of
        ' 100.05 passes and 100.2 fails, and at 0.5 the allowed difference is 0.001.
        If Math.Abs(FirstValue - mvarPressure) > 0.001 * Math.Max(Math.Abs(mvarPressure), 1.0!) Then
            ErrorMessage = "The steady-state pressure (" & ToSTR(mvarPressure) & " " & mvarPressureUnits & ") differs from the first transient value (" & ToSTR(FirstValue) & " " & mvarPressureUnits & ") for this junction."
            SteadyTransientConsistent = False
        End If
    End Function
#End Region

    ''' <summary>The user's pressure and temperature in solver units (psia, deg. R).</summary>
    Public Overrides Sub SetupInitialSolverData(ByRef SolverType As analysisTypeEnum)
        If EXE_Mode Then On Error Resume Next
        ' Without known units the earlier solver value is kept rather than reset.
        If UnitsExist(mvarPressureUnits) Then mvarPressureSolver = UNITS.ConvertPressure(mvarPressure, mvarPressureUnits, "psia", -1.0!)
        If UnitsExist(mvarTemperatureUnits) Then mvarTemperatureSolver = UNITS.ConvertTemperature(mvarTemperature, mvarTemperatureUnits, "deg. R")
        ' The steady and last pressures start from whatever PressureSolver now holds, so all three
        ' agree before the first step.
        mvarPressureSteady = mvarPressureSolver
        mvarLastPressure = mvarPressureSolver
        mvarStaticKChoked = False
    End Sub

    Protected Overrides Function CheckProperties(ByVal Parent As CJctCommon) As Boolean
        ' Pressure units are always required; temperature units are required only when heat
        ' transfer is modeled.
        CheckProperties = UnitsExist(mvarPressureUnits)
        AddPropertyDefinition("Pressure", CheckProperties)
        If IsHeatTransferModeled() Then
            AddPropertyDefinition("Temperature", UnitsExist(mvarTemperatureUnits))
            If Not UnitsExist(mvarTemperatureUnits) Then CheckProperties = False
        End If
    End Function

    Public Property Stagnation() As Integer
        Get
            Stagnation = mvarStagnation
        End Get
        Set(ByVal Value As Integer)
            mvarStagnation = Value
        End Set
    End Property

    ''' <summary>
    ''' The entered value in PressureUnits; a change made after SetupInitialSolverData reaches
    ''' PressureSolver only when that runs again.
    ''' </summary>
    Public Property Pressure() As Single
        Get
            Pressure = mvarPressure
        End Get
        Set(ByVal Value As Single)
            mvarPressure = Value
        End Set
    End Property

    Public Property PressureUnits() As String
        Get
            PressureUnits = mvarPressureUnits
        End Get
        Set(ByVal Value As String)
            mvarPressureUnits = Value
        End Set
    End Property

    Public Property Temperature() As Single
        Get
            Temperature = mvarTemperature
        End Get
        Set(ByVal Value As Single)
            mvarTemperature = Value
        End Set
    End Property

    Public Property TemperatureUnits() As String
        Get
            TemperatureUnits = mvarTemperatureUnits
        End Get
        Set(ByVal Value As String)
            mvarTemperatureUnits = Value
        End Set
    End Property

    Public Property FluidName() As String
        Get
            FluidName = mvarFluidName
        End Get
        Set(ByVal Value As String)
            mvarFluidName = Value
        End Set
    End Property

    Public Property BalanceEnergy() As Boolean
        Get
            BalanceEnergy = mvarBalanceEnergy
        End Get
        Set(ByVal Value As Boolean)
            mvarBalanceEnergy = Value
        End Set
    End Property

    Public Property BalanceConcentration() As Boolean
        Get
            BalanceConcentration = mvarBalanceConcentration
        End Get
        Set(ByVal Value As Boolean)
            mvarBalanceConcentration = Value
        End Set
    End Property

    Public Property ElevationDeltaUnits() As String
        Get
            ElevationDeltaUnits = mvarElevationDeltaUnits
        End Get
        Set(ByVal Value As String)
            mvarElevationDeltaUnits = Value
        End Set
    End Property

    ''' <summary>
    ''' 0 means absolute transient pressures, which SteadyTransientConsistent checks against
    ''' Pressure; any nonzero value skips that check.
    ''' </summary>
    Public Property PctDependentValues() As Integer
        Get
            PctDependentValues = mvarPctDependentValues
        End Get
        Set(ByVal Value As Integer)
            mvarPctDependentValues = Value
        End Set
    End Property

    Public Property AbsoluteTime() As Integer
        Get
            AbsoluteTime = mvarAbsoluteTime
        End Get
        Set(ByVal Value As Integer)
            mvarAbsoluteTime = Value
        End Set
    End Property

    Public Property Periodic() As Integer
        Get
            Periodic = mvarPeriodic
        End Get
        Set(ByVal Value As Integer)
            mvarPeriodic = Value
        End Set
    End Property

    Public Property ChoppedSine() As Integer
        Get
            ChoppedSine = mvarChoppedSine
        End Get
        Set(ByVal Value As Integer)
            mvarChoppedSine = Value
        End Set
    End Property

    Public Property Frequency() As Single
        Get
            Frequency = mvarFrequency
        End Get
        Set(ByVal Value As Single)
            mvarFrequency = Value
        End Set
    End Property

    Public Property Amplitude() As Single
        Get
            Amplitude = mvarAmplitude
        End Get
        Set(ByVal Value As Single)
            mvarAmplitude = Value
        End Set
    End Property

    Public Property AmplitudeUnits() As String
        Get
            AmplitudeUnits = mvarAmplitudeUnits
        End Get
        Set(ByVal Value As String)
            mvarAmplitudeUnits = Value
        End Set
    End Property

    ''' <summary>
    ''' Pressure in psia for the solver; writing it does not change the user's Pressure.
    ''' </summary>
    Public Property PressureSolver() As Single
        Get
            PressureSolver = mvarPressureSolver
        End Get
        Set(ByVal Value As Single)
            mvarPressureSolver = Value
        End Set
    End Property

    Public Property PressureSteady() As Single
        Get
            PressureSteady = mvarPressureSteady
        End Get
        Set(ByVal Value As Single)
            mvarPressureSteady = Value
        End Set
    End Property

    Public Property TemperatureSolver() As Single
        Get
            TemperatureSolver = mvarTemperatureSolver
        End Get
        Set(ByVal Value As Single)
            mvarTemperatureSolver = Value
        End Set
    End Property

    Public Property LastPressure() As Single
        Get
            LastPressure = mvarLastPressure
        End Get
        Set(ByVal Value As Single)
            mvarLastPressure = Value
        End Set
    End Property

    Public Property StaticKChoked() As Boolean
        Get
            StaticKChoked = mvarStaticKChoked
        End Get
        Set(ByVal Value As Boolean)
            mvarStaticKChoked = Value
        End Set
    End Property

    Public Property EventParameter(ByVal Index As Integer) As Integer
        Get
            EventParameter = mvarEventParameter(Index)
        End Get
        Set(ByVal Value As Integer)
            mvarEventParameter(Index) = Value
        End Set
    End Property

    Public Property EventOperator(ByVal Index As Integer) As Integer
        Get
            EventOperator = mvarEventOperator(Index)
        End Get
        Set(ByVal Value As Integer)
            mvarEventOperator(Index) = Value
        End Set
    End Property

    Public Property EventValue(ByVal Index As Integer) As Single
        Get
            EventValue = mvarEventValue(Index)
        End Get
        Set(ByVal Value As Single)
            mvarEventValue(Index) = Value
        End Set
    End Property

    Public Property EventValueUnits(ByVal Index As Integer) As String
        Get
            EventValueUnits = mvarEventValueUnits(Index)
        End Get
        Set(ByVal Value As String)
            mvarEventValueUnits(Index) = Value
        End Set
    End Property

    Public Property EventFirstLocation(ByVal Index As Integer) As Integer
        Get
            EventFirstLocation = mvarEventFirstLocation(Index)
        End Get
        Set(ByVal Value As Integer)
            mvarEventFirstLocation(Index) = Value
        End Set
    End Property

    Public Property EventFirstObject(ByVal Index As Integer) As Integer
        Get
            EventFirstObject = mvarEventFirstObject(Index)
        End Get
        Set(ByVal Value As Integer)
            mvarEventFirstObject(Index) = Value
        End Set
    End Property

    Public Property EventSecondLocation(ByVal Index As Integer) As Integer
        Get
            EventSecondLocation = mvarEventSecondLocation(Index)
        End Get
        Set(ByVal Value As Integer)
            mvarEventSecondLocation(Index) = Value
        End Set
    End Property

    Public Property EventSecondObject(ByVal Index As Integer) As Integer
        Get
            EventSecondObject = mvarEventSecondObject(Index)
        End Get
        Set(ByVal Value As Integer)
            mvarEventSecondObject(Index) = Value
        End Set
    End Property

    ''' <summary>
    ''' One flag for each transient set; ExchangeData stores it as an integer flag.
    ''' </summary>
    Public Property RepeatTransient(ByVal Index As Integer) As Boolean
        Get
            RepeatTransient = mvarRepeatTransient(Index)
        End Get
        Set(ByVal Value As Boolean)
            mvarRepeatTransient(Index) = Value
        End Set
    End Property

End Class
