' Exposes the spray junction's stored settings as properties over private backing fields. Per-pipe
' accessors accept indices 1 to NumJctTypePipes, and curve-fit accessors accept 0 to
' NumCurveFitConsts minus 1. Outside those ranges a read returns 0 and a write is dropped. Setting
' either the restricted area or its units recomputes RestrictedAreaSqFt. Setting the transient
' special condition also updates the parent junction while one is attached.
' SteadyTransientConsistent checks the steady-state flow area against the first transient value
' and fills a message when they disagree.
Option Strict Off
Option Explicit On

Partial Friend Class CJctSpray

    Public Property LossType() As Integer
        Get
            LossType = mvarLossType
        End Get
        Set(ByVal Value As Integer)
            mvarLossType = Value
        End Set
    End Property

    Public Property K_In(ByVal Index As Integer) As Single
        Get
            If EXE_Mode Then On Error Resume Next
            ' When Index is below 1 or above NumJctTypePipes, nothing is assigned and the getter
            ' returns 0. Index 0 of the backing array exists but is never read here.
            If Index >= 1 And Index <= NumJctTypePipes Then K_In = mvarK_In(Index)
        End Get
        Set(ByVal Value As Single)
            If EXE_Mode Then On Error Resume Next
            ' An out-of-range index drops the value without raising an error, so the caller cannot
            ' tell that the write was ignored.
            If Index >= 1 And Index <= NumJctTypePipes Then mvarK_In(Index) = Value
        End Set
    End Property

    Public Property K_Out(ByVal Index As Integer) As Single
        Get
            If EXE_Mode Then On Error Resume Next
            ' K_Out follows the same 1-based range rule as K_In.
            If Index >= 1 And Index <= NumJctTypePipes Then K_Out = mvarK_Out(Index)
        End Get
        Set(ByVal Value As Single)
            If EXE_Mode Then On Error Resume Next
            If Index >= 1 And Index <= NumJctTypePipes Then mvarK_Out(Index) = Value
        End Set
    End Property

    Public Property ElevationDelta(ByVal Index As Integer) As Single
        Get
            If EXE_Mode Then On Error Resume Next
            ' ElevationDelta follows the same 1-based range rule. Its units are held separately in
            ' ElevationDeltaUnits.
            If Index >= 1 And Index <= NumJctTypePipes Then ElevationDelta = mvarElevationDelta(Index)
        End Get
        Set(ByVal Value As Single)
            If EXE_Mode Then On Error Resume Next
            If Index >= 1 And Index <= NumJctTypePipes Then mvarElevationDelta(Index) = Value
        End Set
    End Property

    ''' <summary>Curve fit constants are 0-based; out of range reads 0 and writes nothing.</summary>
    Public Property CurveFitConstant(ByVal Index As Integer) As Single
        Get
            If EXE_Mode Then On Error Resume Next
            If Index >= 0 And Index < NumCurveFitConsts Then CurveFitConstant = mvarCurveFitConstant(Index)
        End Get
        Set(ByVal Value As Single)
            If EXE_Mode Then On Error Resume Next
            If Index >= 0 And Index < NumCurveFitConsts Then mvarCurveFitConstant(Index) = Value
        End Set
    End Property

    Public Property RestrictedArea() As Single
        Get
            RestrictedArea = mvarRestrictedArea
        End Get
        Set(ByVal Value As Single)
            mvarRestrictedArea = Value
            ' RestrictedAreaSqFt changes only when UnitsExist accepts the current units, and
            ' otherwise keeps its previous value. For example, an area of 2 with a conversion
            ' factor of 0.5 gives 1.
            If UnitsExist(mvarRestrictedAreaUnits) Then
                RestrictedAreaSqFt = mvarRestrictedArea * UNITS.Convert_To_Feet_Squared(mvarRestrictedAreaUnits)
            End If
        End Set
    End Property

    Public Property RestrictedAreaUnits() As String
        Get
            RestrictedAreaUnits = mvarRestrictedAreaUnits
        End Get
        Set(ByVal Value As String)
            mvarRestrictedAreaUnits = Value
            If UnitsExist(mvarRestrictedAreaUnits) Then
                ' The units setter recomputes from the area already stored, so area and units can
                ' be set in either order and the square-foot value still ends up current.
                RestrictedAreaSqFt = mvarRestrictedArea * UNITS.Convert_To_Feet_Squared(mvarRestrictedAreaUnits)
            End If
        End Set
    End Property

    Public Property TransientSpecialCondition() As Integer
        Get
            TransientSpecialCondition = mvarTransientSpecialCondition
        End Get
        Set(ByVal Value As Integer)
            mvarTransientSpecialCondition = Value
            ' The parent junction's copy follows while the spray is attached to one.
            If ParentJctIndex > 0 Then
                JctObj(ParentJctIndex).TransientSpecialCondition = mvarTransientSpecialCondition
            End If
        End Set
    End Property

    Public Property OptimizeFlag() As Integer
        Get
            OptimizeFlag = mvarOptimizeFlag
        End Get
        Set(ByVal Value As Integer)
            mvarOptimizeFlag = Value
        End Set
    End Property

    Public ReadOnly Property NumConstraints() As Integer
        Get
            NumConstraints = mvarNumConstraints
        End Get
    End Property

    ''' <summary>Constraint names are 1-based; out of range gives "".</summary>
    Public ReadOnly Property ConstraintName(ByVal Index As Integer) As String
        Get
            If EXE_Mode Then On Error Resume Next
            If Index <= 0 Or Index > mvarNumConstraints Then
                ConstraintName = ""
            Else
                ConstraintName = mvarConstraintName(Index)
            End If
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
            ' The valid range is 1 to mvarNumMDParameters. With zero parameters every index
            ' returns 0.
            If Index > 0 And Index <= mvarNumMDParameters Then MDParam = mvarMDParameters(Index)
        End Get
    End Property

#Region "Transient data and events"
    Public Property TransientData(ByVal Index As Integer) As CRawDataSet
        Get
            ' This accessor does no range check. The caller must pass 0 or 1, the two sets that
            ' InitializeJctType creates.
            TransientData = mvarTransientData(Index)
        End Get
        Set(ByVal Value As CRawDataSet)
            mvarTransientData(Index) = Value
        End Set
    End Property

    Public Property EventParameter(ByVal Index As Integer) As Integer
        Get
            ' The event accessors index their arrays directly, with 0 selecting the first event
            ' and 1 the second. Any other index is unguarded.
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
    ''' False when the steady-state flow area and the first value of the transient data disagree.
    ''' The transient data holds the flow area (or a percent of it when PctDependentValues is set).
    ''' </summary>
    Public Function SteadyTransientConsistent(ByRef ParentObj As CJctCommon, ByRef ErrorMessage As String) As Boolean
        Dim SteadyValue As Single
        Dim InitialTransientValue As Single
        Dim Time As Single

        ' The result defaults to True, so each early exit below counts as consistent: no set-0
        ' data, no points, transient features hidden, or a steady analysis.
        SteadyTransientConsistent = True
        If mvarTransientData(0) Is Nothing Then Exit Function
        If mvarTransientData(0).NumDataPoints = 0 Then Exit Function
        If Not ShowTransientFeatures Then Exit Function
        If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeSteady Then Exit Function

        ' ErrorMessage is cleared only after those exits, so in those cases the caller's existing
        ' text is left untouched.
        ErrorMessage = ""
        If TransientSpecialCondition <> 0 Then Exit Function

        ' The expected steady value depends on the case: a parent with SpecialCondition 1 expects
        ' 0, absolute mode expects FlowArea, and percent mode expects 100.
        If ParentObj.SpecialCondition = 1 Then
            SteadyValue = 0
        ElseIf PctDependentValues = 0 Then
            SteadyValue = FlowArea
            ' The units are compared as plain strings with no conversion, so any difference in the
            ' unit strings fails the check before any values are compared.
            If FlowAreaUnits <> mvarTransientData(0).YUnits(1) Then
                ErrorMessage = "The units for flow area differ for the steady-state " & AddParen(FlowAreaUnits)
                ErrorMessage = ErrorMessage & " and transient data " & AddParen(mvarTransientData(0).YUnits(1)) & "."
                SteadyTransientConsistent = False
                Exit Function
            End If
        Else
            SteadyValue = 100
        End If

        ' Data set by absolute time starts at the simulation start; event data starts at time 0.
        If AbsoluteTime = 0 Then
            ' With AbsoluteTime 0, the data is read at the simulation start, converted from
            ' seconds into the preferred units of parameter 24. Otherwise it is read at time 0.
            Time = TransientControl.StartTimeSeconds * GetConversionFactor(24, "seconds", ParameterData.PreferredUnits(24))
        Else
            Time = 0
        End If
        ' The value is interpolated from Y group 1 of set 0 at the chosen time.
        InitialTransientValue = mvarTransientData(0).GetInterpolatedValue(Time, 1, True, False, 0)

        ' The message names the case that set SteadyValue and then appends the initial value on a
        ' new line. For example, percent mode with an initial value of 80 gives the 100% sentence
        ' followed by the formatted 80.
        If Not NearRealNumbers(SteadyValue, InitialTransientValue, 0.999) Then
            If ParentObj.SpecialCondition = 1 Then
                ErrorMessage = "Steady-state spray is closed."
            ElseIf PctDependentValues = 0 Then
                ErrorMessage = "Steady-state flow area is " & FormatStandard(SteadyValue, True) & "."
            Else
                ErrorMessage = "Initial transient flow area percentage should be 100%."
            End If
            ErrorMessage = ErrorMessage & vbNewLine & "Initial transient value is " & FormatStandard(InitialTransientValue, True) & "."
            SteadyTransientConsistent = False
        End If
    End Function
#End Region

End Class
