Option Strict Off
Option Explicit On

Partial Friend Class CJctValve

    ''' <summary>
    ''' The first exact match wins. ConstraintIndex is changed only on a match, so check the return
    ''' value before using it.
    ''' </summary>
    Public Function FindConstraint(ByRef ConstraintName As String, Optional ByRef ConstraintIndex As Integer = 0) As Boolean
        ' In EXE_Mode, runtime errors are skipped and execution continues with the next statement.
        ' Outside it, errors propagate to the caller.
        If EXE_Mode Then On Error Resume Next

        Dim I As Integer

        FindConstraint = False

        For I = 1 To mvarNumConstraints
            If mvarConstraintName(I) = ConstraintName Then
                FindConstraint = True
                ConstraintIndex = I
                Exit Function
            End If
        Next I
    End Function


    ''' <summary>
    ''' Removes by position and ignores the name. The names after ConstraintIndex move down one slot
    ''' and the count drops by one. Example: with 4 names, removing index 2 moves slots 3 and 4 into
    ''' 2 and 3, and the count becomes 3.
    ''' </summary>
    Public Function RemoveConstraint(ByRef ConstraintName As String, ByRef ConstraintIndex As Integer) As Boolean
        If EXE_Mode Then On Error Resume Next

        Dim I As Integer

        If ConstraintIndex < mvarNumConstraints Then
            For I = ConstraintIndex To mvarNumConstraints - 1
                mvarConstraintName(I) = mvarConstraintName(I + 1)
            Next I
        End If
        mvarConstraintName(I) = ""
        mvarNumConstraints = mvarNumConstraints - 1
        ' ReDim Preserve keeps slots 0 to count. Names live in slots 1 to count, so slot 0 is not
        ' used for a name.
        ReDim Preserve mvarConstraintName(mvarNumConstraints)
    End Function

    ''' <summary>
    ''' Saves and restores user values around a solver pass, for All and GSC only. A normal call
    ''' stores the current user value and then overwrites it with the solver value. A call with
    ''' ResetFlag puts back whatever the last normal call stored for that parameter, so a reset is
    ''' meaningful only after a normal call for the same parameter.
    ''' </summary>
    Public Sub TransferSolverValuesToUser(ByRef solverValueType As solverValueTypeEnum, Optional ByRef GSCParameter As Integer = 0, Optional ByRef ResetFlag As Boolean = False)

        'Transfer the solver values to their user values
        'If we are dealing with all of the parameters (called during the warm up at the beginning of the run and when variables are clamped)
        'or we are dealing with just the GSC variable (the solver values are set at the GSC level)
        If (solverValueType = solverValueTypeEnum.solverValueTypeAll) Or (solverValueType = solverValueTypeEnum.solverValueTypeGSC) Then
            'Branch depending on which type of control we are to use
            Select Case GSCParameter

                'Loss coefficient
                Case gscNetXUDSet.gsc_loss
                    If Not ResetFlag Then 'Called during normal operation
                        ' The store must come before the overwrite on the next line, or the value
                        ' to restore is lost.
                        mvarStoredLossValueUser = LossValueUser
                        'Get the user value for this solver value (in case solver values are in different units)
                        LossValueUser = GetSolverValueInUserUnits(solverValueTypeEnum.solverValueTypeGSC, GSCParameter)
                    Else 'Called during optimization (restoration of computed values)
                        LossValueUser = mvarStoredLossValueUser
                    End If

                    'Restricted area
                Case gscNetXUDSet.gsc_area
                    If Not ResetFlag Then 'Called during normal operation
                        mvarStoredRestrictedArea = RestrictedArea
                        'Get the user value for this solver value (in case solver values are in different units)
                        RestrictedArea = GetSolverValueInUserUnits(solverValueTypeEnum.solverValueTypeGSC, GSCParameter)
                    Else 'Called during optimization (restoration of computed values)
                        ' Assigning through the property also recomputes RestrictedAreaSqFt, so
                        ' the ft^2 value follows both the applied value and the restored value.
                        RestrictedArea = mvarStoredRestrictedArea
                    End If


                    'Percent open
                Case gscNetXUDSet.gsc_PctOpen
                    If Not ResetFlag Then 'Called during normal operation
                        mvarStoredPctOpen = PctOpen
                        'Get the user value for this solver value (in case solver values are in different units)
                        PctOpen = GetSolverValueInUserUnits(solverValueTypeEnum.solverValueTypeGSC, GSCParameter)
                    Else 'Called during optimization (restoration of computed values)
                        PctOpen = mvarStoredPctOpen
                    End If

            End Select
        End If

    End Sub
    ''' <summary>
    ''' Despite the name, only the All and GSC types act here, and only for the three listed
    ''' parameters. ValueToSet is in solver units: the loss coefficient is stored as given, the area
    ''' goes to the parent junction's Cd*A in ft^2, and percent open goes to OpenPctSolver.
    ''' </summary>
    Public Sub TransferXTSAndGSCValuesToSolver(ByRef solverValueType As solverValueTypeEnum, Optional ByRef GSCParameter As Integer = 0, Optional ByRef ValueToSet As Single = 0)
        'Transfer the XTS and GSC values to their solver values
        'Branch on what value we are dealing with (it will be only transient XTS or GSC variables)
        If (solverValueType = solverValueTypeEnum.solverValueTypeAll) Or (solverValueType = solverValueTypeEnum.solverValueTypeGSC) Then
            'Branch depending on which type of control we are to use
            Select Case GSCParameter

                'Loss coefficient
                Case gscNetXUDSet.gsc_loss
                    'Set the solver value given
                    mvarSolverLossValue = ValueToSet

                    'Restricted area
                Case gscNetXUDSet.gsc_area
                    'Set the solver value given
                    JctObj(ParentJctIndex).CdASolverSet(ValueToSet)

                    'Percent open
                Case gscNetXUDSet.gsc_PctOpen
                    'Set the solver value given
                    OpenPctSolver = ValueToSet

            End Select
        End If
    End Sub
    ''' <summary>
    ''' SolverValue and ReturnUnits are outputs. When no branch assigns a result, for example XTS
    ''' without a transient or an unlisted parameter, the function returns 0 and ReturnUnits stays
    ''' empty.
    ''' </summary>
    Public Function GetSolverValueInUserUnits(ByRef solverValueType As solverValueTypeEnum, Optional ByRef GSCParameter As Integer = 0, Optional ByRef ReturnUnits As String = "", Optional ByRef SolverValue As Single = 0) As Single
        'Gets the user value for the current solver value given.  The returned units are given ByRef

        ReturnUnits = ""

        'Branch depending on which solver value to use
        Select Case solverValueType

            'Transient XTS variable
            Case solverValueTypeEnum.solverValueTypeXTS
                'Only valid if transient is in use
                If TransientExists Then 'Transfer the solver value
                    ' For a transient variable, the reported value is the solver loss value,
                    ' unconverted.
                    SolverValue = mvarSolverLossValue
                    GetSolverValueInUserUnits = SolverValue 'Returned value is in the same units as the solver
                    ReturnUnits = "None"
                End If

                'GSC variable
            Case solverValueTypeEnum.solverValueTypeGSC
                'Branch depending on which type of control we are to use
                Select Case GSCParameter

                    'Loss coefficient
                    Case gscNetXUDSet.gsc_loss
                        SolverValue = mvarSolverLossValue
                        GetSolverValueInUserUnits = SolverValue 'Returned value is in the same units as the solver
                        ReturnUnits = "None"

                        'Restricted area
                    Case gscNetXUDSet.gsc_area
                        'Get Cd*A
                        SolverValue = JctObj(ParentJctIndex).CdASolver(False)

                        'The returned value is the user value for Cd*A
                        'Convert solver units (ft^2) to user units and make consistent with the caption (if any)
                        If UnitsExist(RestrictedAreaUnits) Then
                            ' If the area units are not recognised, the result stays 0, but
                            ' SolverValue and ReturnUnits are still filled in. Example: 0.5 ft^2
                            ' reported in square inches is 0.5 x 144 = 72.
                            GetSolverValueInUserUnits = SolverValue * UNITS.Convert_From_Feet_Squared(RestrictedAreaUnits)
                        End If

                        ReturnUnits = RestrictedAreaUnits

                        'Percent open
                    Case gscNetXUDSet.gsc_PctOpen
                        SolverValue = mvarOpenPctSolver
                        GetSolverValueInUserUnits = SolverValue 'Returned value is in the same units as the solver
                        ReturnUnits = "None"

                End Select

        End Select

    End Function

    Public Sub SetupInitialSolverData(ByRef SolverType As analysisTypeEnum)

        ' This branch indexes JctObj(ParentJctIndex) without the > 0 guard used further down, so a
        ' transient setup expects the valve to be attached to a junction.
        If SolverType = analysisTypeEnum.analysisTypeTransientXTS Then
            'Set the transient exists flag here - so that we can override the given data if it varies.  This is done since
            'the user may input a valve with transients but if, say, we change the valve type to user curves and do not
            'redo the data then the transient data will not vary and will cause us errors in the transient computations.
            'All the exception cases are also in here for transient existence
            If TransientSpecialCondition >= 1 Then
                ' Any condition value of 1 or more switches transients off, whatever the curve
                ' holds.
                TransientExists = False 'If it is open, closed, or empty assume that a transient is not being specified
            Else
                'Determine if the transient data given varies enough to warrant a transient specification
                TransientExists = mvarTransientData(0).YDataVaries(1)
            End If

            'Get pointer for a line at this junction (any line will have the same area)
            Dim PipeIndex As Integer = JctObj(ParentJctIndex).PipeIndex(1)

            ' A loss coefficient scales with the square of the reference area, so this moves K
            ' from the base area to the pipe's solver area. Example: a pipe area of 0.2 ft^2 over
            ' a base of 0.1 ft^2 gives (2)^2 = 4. BaseAreaSqFt must be nonzero for a finite
            ' result.
            LossAreaMultiplier = (PipeObj(PipeIndex).Area(diaChangeEnum.diaSolver) / BaseAreaSqFt) ^ 2

            'Loss coefficient relations
            'Initialize the default loss coefficients
            If JctObj(ParentJctIndex).SpecialCondition = SpecialCondEnum.specialCondNone Then
                ' Type 0 is handled as Cv, and Kv is derived from it. In the Else branch only
                ' SteadyK is set, and SteadyCv and SteadyKv keep their earlier values.
                Select Case LossType
                    Case 0
                        SteadyCv = mvarUserLossValue
                        SteadyKv = UNITS.Cv_To_Kv(SteadyCv)
                    Case class_JctValveLC.lossTypeKv
                        SteadyCv = UNITS.Kv_To_Cv(mvarUserLossValue)
                        SteadyKv = mvarUserLossValue
                    Case Else
                        SteadyK = mvarUserLossValue * LossAreaMultiplier
                End Select
            Else
                ' Under a special condition, Cv and Kv are zeroed and K is set to -1, a value no
                ' positive user coefficient produces on the path above.
                SteadyCv = 0
                SteadyKv = 0
                SteadyK = -1
            End If
            LastCv = SteadyCv
            LastKv = SteadyKv
            StartIndex = 0

        End If

        If ParentJctIndex > 0 Then

            With JctObj(ParentJctIndex)

                'Reference density
                Select Case RefDensityType

                    Case refdensityEnum.NoCorrection
                        ' A value of -1 tells the junction to skip the density correction of the
                        ' curve.
                        .CurveRefDensitySolver = -1

                    Case refdensityEnum.WaterAtSTP
                        ' Solver density is in lbm/ft^3, the same unit the user value is converted
                        ' to below.
                        .CurveRefDensitySolver = 62.375

                    Case refdensityEnum.UserSpecified
                        'Set the junction value for reference density
                        If UnitsExist(RefDensityUserUnits) Then
                            .CurveRefDensitySolver = RefDensityUserValue * UNITS.Convert_To_lbm_ft3(RefDensityUserUnits)
                        Else
                            'Don't correct
                            .CurveRefDensitySolver = -1
                        End If

                End Select

            End With

        End If

        'Set up the user and solver data for the loss coefficient
        SetSolverLossValue(LossValueUser)

        'Steady state value of percent open
        OpenPctSolver = PctOpen

        'Setup the solver data for the valve flow characteristics if needed
        If ParentJctIndex > 0 And FORMMDI.gscAccess = gscAccessEnum.gscAccessUse Then
            'If GSC use is enabled and the GSC has a hook on this junction then check the rest of the valve characteristics
            If JctObj(ParentJctIndex).IsGSCVariableTypeUsed(gscNetXUDSet.gsc_PctOpen) And (LossType = 0 Or LossType = lossTypeKv) And CvKvFromTable = 1 Then
                Dim GSCVarIndex As Integer = GSCManager.GetVarIndexForJunction(JctObj(ParentJctIndex).Number, gscNetXUDSet.gsc_PctOpen)
                With GSCManager.VariableObj(GSCVarIndex)
                    'Lower bound of variable
                    If .BoundLower > GetSpecialOutputFlags(0, False) Then
                    End If
                    'Upper bound of variable
                    If .BoundUpper > GetSpecialOutputFlags(0, False) Then
                    End If
                End With
            End If
        End If

    End Sub


    Public Sub SetupTransientData(Optional ByRef ClearMessagesFlag As Boolean = True)
        'This routine is used to data check the transient data

    End Sub
    Public Sub SetSolverLossValue(ByRef NewValue As Double)
        'Set the solver loss value for this value
        Select Case LossType
            Case 0
                mvarSolverLossValue = NewValue
            Case class_JctValveLC.lossTypeKv
                mvarSolverLossValue = NewValue
            ' For type 1 with a non-user valve source, and for any other loss type, the solver
            ' value is left as it was.
            Case 1
                If ValveSource = valveSourceEnum.valveSourceUser Then
                    mvarSolverLossValue = NewValue
                End If
        End Select
    End Sub

    Public Sub ClearAllTransientData(ByRef Index As Integer, Optional ByRef TerminateObject As Boolean = False, Optional ByVal NumYGroups As Integer = 1)

        If TerminateObject Then
            'This is used in the destructor only
            mvarTransientData(Index) = Nothing
        Else
            'Clear all the data from this raw data set and reset the X units to the preferred defaults
            With mvarTransientData(Index)
                .ClearAllXYData()
                ' The Y groups must be reset before their units are set, so that indexes 1 to
                ' NumYGroups exist.
                .ResetNumYGroups(NumYGroups)
                .XUnits = COMPDATA.ParameterData.PreferredUnits(COMPDATA.enumParamTypes.ptypTransVariable)
                Dim I As Integer
                For I = 1 To NumYGroups
                    ' Each Y group starts dimensionless.
                    .YUnits(I) = "None"
                Next I
            End With
        End If

    End Sub


    ''' <summary>
    ''' Every point goes into Y group 1, and the returned index is not used.
    ''' </summary>
    Public Sub AddTransientData(ByRef Index As Integer, ByRef Time As Single, ByRef Trans As Single)
        'Add a set of transient variables to the junction
        If EXE_Mode Then On Error Resume Next

        Dim RetIndex As Integer
        With mvarTransientData(Index)
            'Add this XY data to the collection
            RetIndex = .AddXYData(Time, Trans, 1, -2, False)
        End With

    End Sub

    Default Public Property TransientData(ByVal Index As Integer) As CRawDataSet
        Get
            'Returns transient values at given index
            TransientData = mvarTransientData(Index)
        End Get
        Set(ByVal Value As CRawDataSet)
            mvarTransientData(Index) = Value
        End Set
    End Property

    ''' <summary>
    ''' Only assignment through this setter calls SetLossMultDiamUnitFactor.
    ''' </summary>
    Public Property LossMultipliers() As CRawDataSet
        Get
            'Return the loss multiplier Crawdataset
            LossMultipliers = mvarLossMultipliers
        End Get
        Set(ByVal Value As CRawDataSet)
            'Set the loss multiplier Crawdataset
            mvarLossMultipliers = Value
            'Set the loss multiplier unit factor for the solver
            SetLossMultDiamUnitFactor()
        End Set
    End Property

    Public Property BaseAreaSqFt() As Single
        Get
            'Return the base area
            BaseAreaSqFt = mvarBaseAreaSqFt
        End Get
        Set(ByVal Value As Single)
            'Set the area
            If mvarBaseAreaSqFt <> Value Then
                ' UpdateLossFactor runs only when the area actually changes, so assigning the same
                ' value again does nothing.
                mvarBaseAreaSqFt = Value
                Call UpdateLossFactor(diaChangeEnum.diaInput)
            End If

        End Set
    End Property

    Public Property BaseAreaType() As Integer
        Get
            BaseAreaType = mvarBaseAreaType
        End Get
        Set(ByVal Value As Integer)
            mvarBaseAreaType = Value
            ' Each of the three base-area inputs recomputes on every assignment. Between
            ' assignments, the computed area can mix old and new type, value and units.
            CalcBaseArea()
        End Set
    End Property


    Public Property BaseAreaValue() As Single
        Get
            BaseAreaValue = mvarBaseAreaValue
        End Get
        Set(ByVal Value As Single)
            mvarBaseAreaValue = Value
            CalcBaseArea()
        End Set
    End Property

    Public Property BaseAreaUnits() As String
        Get
            BaseAreaUnits = mvarBaseAreaUnits
        End Get
        Set(ByVal Value As String)
            mvarBaseAreaUnits = Value
            CalcBaseArea()
        End Set
    End Property

    Public Property OptimizeFlag() As Integer
        Get
            'Return the optimize flag
            OptimizeFlag = mvarOptimizeFlag
        End Get
        Set(ByVal Value As Integer)
            'Set the optimize flag
            If EXE_Mode Then On Error Resume Next
            mvarOptimizeFlag = Value
        End Set
    End Property

    Public ReadOnly Property NumConstraints() As Integer
        Get
            'Return the number of constraints
            NumConstraints = mvarNumConstraints
        End Get
    End Property

    Public ReadOnly Property ConstraintName(ByVal Index As Integer) As String
        Get
            'Return the name of the constraint at the given index
            If EXE_Mode Then On Error Resume Next
            ' Constraint names are 1-based. An index outside 1 to count returns an empty string
            ' and raises no error.
            If Index <= 0 Or Index > mvarNumConstraints Then
                ConstraintName = ""
            Else
                ConstraintName = mvarConstraintName(Index)
            End If
        End Get
    End Property


    Public ReadOnly Property NumMDParams() As Integer
        Get
            'Return the number of MD geometry parameters
            NumMDParams = mvarNumMDParameters

        End Get
    End Property

    Public ReadOnly Property MDParam(ByVal Index As Integer) As Integer
        Get
            'Return the named MD parameter link
            If EXE_Mode Then On Error Resume Next
            ' An index outside 1 to count returns 0.
            If Index > 0 And Index <= mvarNumMDParameters Then MDParam = mvarMDParameters(Index)

        End Get
    End Property

    Public Property CurveFitConstant(ByVal Index As Integer) As Single
        Get
            'Return the curve fit constant
            If EXE_Mode Then On Error Resume Next
            ' Curve fit constants are 0-based, unlike the constraint and MD lists. Out of range,
            ' the getter returns 0 and the setter ignores the value.
            If Index >= 0 And Index < NumCurveFitConsts Then
                CurveFitConstant = mvarCurveFitConstant(Index)
            End If
        End Get
        Set(ByVal Value As Single)
            'Set the curve fit constant
            If EXE_Mode Then On Error Resume Next
            If Index >= 0 And Index < NumCurveFitConsts Then
                mvarCurveFitConstant(Index) = Value
            End If
        End Set

    End Property

    Public Property ExitType() As Integer
        Get
            'Return the exit type
            ExitType = mvarExitType
        End Get
        Set(ByVal Value As Integer)
            'Set the exit type
            mvarExitType = Value
        End Set
    End Property

    Public Property TransientSpecialCondition() As Integer
        Get
            TransientSpecialCondition = mvarTransientSpecialCondition
        End Get
        Set(ByVal Value As Integer)
            mvarTransientSpecialCondition = Value
            ' The parent junction's copy is updated only while the valve is attached. Otherwise
            ' only the local value changes.
            If ParentJctIndex > 0 Then
                JctObj(ParentJctIndex).TransientSpecialCondition = mvarTransientSpecialCondition
            End If
        End Set
    End Property

    ''' <summary>
    ''' The first match wins. A result of 0 means not found, since valid indexes start at 1.
    ''' </summary>
    Public ReadOnly Property GetConstraintIndexForJunction(ByVal ConstraintName As String) As Integer
        Get
            'Return the index of the named constraint
            If EXE_Mode Then On Error Resume Next
            Dim I As Integer

            'Assume constraint name is not in the list
            GetConstraintIndexForJunction = 0
            For I = 1 To mvarNumConstraints
                If mvarConstraintName(I) = ConstraintName Then
                    GetConstraintIndexForJunction = I
                    Exit For
                End If
            Next I
        End Get
    End Property

    ''' <summary>
    ''' The event accessors index their arrays with no range check, unlike the constraint and MD
    ''' accessors.
    ''' </summary>
    Public Property EventParameter(ByVal Index As Integer) As Integer
        Get
            'Return the event parameter
            EventParameter = mvarEventParameter(Index)
        End Get
        Set(ByVal Value As Integer)
            'Set the event parameter
            mvarEventParameter(Index) = Value
        End Set
    End Property

    Public Property EventFirstLocation(ByVal Index As Integer) As Integer
        Get
            'Return the first location
            EventFirstLocation = mvarEventFirstLocation(Index)
        End Get
        Set(ByVal Value As Integer)
            'Set first location
            mvarEventFirstLocation(Index) = Value
        End Set
    End Property

    Public Property EventFirstObject(ByVal Index As Integer) As Integer
        Get
            'Return the first object
            EventFirstObject = mvarEventFirstObject(Index)
        End Get
        Set(ByVal Value As Integer)
            'Set the first object
            mvarEventFirstObject(Index) = Value
        End Set
    End Property

    Public Property EventFirstObjectIndex(ByVal Index As Integer) As Integer
        Get
            'Return the first object index
            EventFirstObjectIndex = mvarEventFirstObjectIndex(Index)
        End Get
        Set(ByVal Value As Integer)
            'Set the first object index
            mvarEventFirstObjectIndex(Index) = Value
        End Set
    End Property

    Public Property EventOperator(ByVal Index As Integer) As Integer
        Get
            'Return the operator
            EventOperator = mvarEventOperator(Index)
        End Get
        Set(ByVal Value As Integer)
            'Set the operator
            mvarEventOperator(Index) = Value
        End Set
    End Property

    Public Property EventSecondLocation(ByVal Index As Integer) As Integer
        Get
            'Return location of second argument
            EventSecondLocation = mvarEventSecondLocation(Index)
        End Get
        Set(ByVal Value As Integer)
            'Set location of second argument
            mvarEventSecondLocation(Index) = Value
        End Set
    End Property

    Public Property EventSecondObject(ByVal Index As Integer) As Integer
        Get
            'Return second object
            EventSecondObject = mvarEventSecondObject(Index)
        End Get
        Set(ByVal Value As Integer)
            'Set the second object
            mvarEventSecondObject(Index) = Value
        End Set
    End Property

    Public Property EventSecondObjectIndex(ByVal Index As Integer) As Integer
        Get
            'Return second object index
            EventSecondObjectIndex = mvarEventSecondObjectIndex(Index)
        End Get
        Set(ByVal Value As Integer)
            'Set the second object index
            mvarEventSecondObjectIndex(Index) = Value
        End Set
    End Property

    Public Property EventValue(ByVal Index As Integer) As Single
        Get
            'return the value
            EventValue = mvarEventValue(Index)
        End Get
        Set(ByVal Value As Single)
            'Set the value
            mvarEventValue(Index) = Value
        End Set
    End Property


    Public Property EventValueUnits(ByVal Index As Integer) As String
        Get
            'Return the event value units
            EventValueUnits = mvarEventValueUnits(Index)
        End Get
        Set(ByVal Value As String)
            'Set the event value units
            mvarEventValueUnits(Index) = Value
        End Set
    End Property

    Public Property RepeatTransient(ByVal Index As Integer) As Boolean
        Get
            'Return the repeat event flag
            RepeatTransient = mvarRepeatTransient(Index)
        End Get
        Set(ByVal Value As Boolean)
            'Set the event flag
            mvarRepeatTransient(Index) = Value
        End Set
    End Property

    Public Property OpenPctInfo() As CRawDataSet
        Get
            'Return the percent open info
            OpenPctInfo = mvarOpenPctInfo
        End Get
        Set(ByVal Value As CRawDataSet)
            'set the percent open info
            mvarOpenPctInfo = Value
        End Set
    End Property


    ''' <summary>
    ''' The reduced variants map to the same stored values. Any other type returns 0.
    ''' </summary>
    Public ReadOnly Property LossValue(Optional ByVal diaChangeType As diaChangeEnum = diaChangeEnum.diaInput) As Single
        Get
            'Return the user value of K at the junction unless a different flag is passed
            Select Case diaChangeType
                Case diaChangeEnum.diaInput, diaChangeEnum.diaInputReduced
                    LossValue = mvarUserLossValue
                Case diaChangeEnum.diaSolver, diaChangeEnum.diaSolverReduced
                    LossValue = mvarSolverLossValue
            End Select
        End Get
    End Property

    Public ReadOnly Property LossValue2(Optional ByVal diaChangeType As diaChangeEnum = diaChangeEnum.diaInput) As Single
        Get
            'Return the user value of K at the junction unless a different flag is passed
            Select Case diaChangeType
                Case diaChangeEnum.diaInput, diaChangeEnum.diaInputReduced
                    LossValue2 = mvarUserLossValue2
                Case diaChangeEnum.diaSolver, diaChangeEnum.diaSolverReduced
                    LossValue2 = mvarSolverLossValue2
            End Select
        End Get
    End Property

    Public ReadOnly Property LossValue3(Optional ByVal diaChangeType As diaChangeEnum = diaChangeEnum.diaInput) As Single
        Get
            'Return the user value of K at the junction unless a different flag is passed
            Select Case diaChangeType
                Case diaChangeEnum.diaInput, diaChangeEnum.diaInputReduced
                    LossValue3 = mvarUserLossValue3
                Case diaChangeEnum.diaSolver, diaChangeEnum.diaSolverReduced
                    LossValue3 = mvarSolverLossValue3
            End Select
        End Get
    End Property


    Public Property LossType() As Integer
        Get
            'Return the loss coefficient type
            LossType = mvarLossType
        End Get
        Set(ByVal Value As Integer)
            'Set the loss coefficient type
            mvarLossType = Value
        End Set
    End Property

    ''' <summary>
    ''' Assigning the user value also overwrites the solver loss value, replacing anything set
    ''' earlier through TransferXTSAndGSCValuesToSolver. Set the user value first and the solver
    ''' value after.
    ''' </summary>
    Public Property LossValueUser() As Single
        Get
            'return the user value
            LossValueUser = mvarUserLossValue
        End Get
        Set(ByVal Value As Single)
            'Set the user value and the solver value
            mvarUserLossValue = Value
            mvarSolverLossValue = mvarUserLossValue
        End Set
    End Property

    Public Property LossValueUser2() As Single
        Get
            'return the user value
            LossValueUser2 = mvarUserLossValue2
        End Get
        Set(ByVal Value As Single)
            'Set the user value and the solver value
            mvarUserLossValue2 = Value
            mvarSolverLossValue2 = mvarUserLossValue2
        End Set
    End Property

    Public Property LossValueUser3() As Single
        Get
            'return the user value
            LossValueUser3 = mvarUserLossValue3
        End Get
        Set(ByVal Value As Single)
            'Set the user value and the solver value
            mvarUserLossValue3 = Value
            mvarSolverLossValue3 = mvarUserLossValue3
        End Set
    End Property

    ''' <summary>
    ''' The stored multiplier applies only under automated sizing and only when positive. Otherwise
    ''' the result is 1, so a zero or negative value never scales the losses.
    ''' </summary>
    Public ReadOnly Property LossMultiplierValue() As Single
        Get
            'Return the loss multiplier value
            If IsAutomatedSizingUsedAny() Then
                If mvarLossMultiplierValue > 0 Then
                    LossMultiplierValue = mvarLossMultiplierValue
                Else
                    LossMultiplierValue = 1
                End If
            Else
                LossMultiplierValue = 1
            End If

        End Get
    End Property

    '**************************************
    '* Valve restricted area data         *
    '**************************************
    Public Property RestrictedArea() As Single
        Get
            'Return restricted area value for the valve
            RestrictedArea = mvarRestrictedArea
        End Get
        Set(ByVal Value As Single)
            'Set the restricted area value
            mvarRestrictedArea = Value
            'Set the restricted area in ft^2
            If UnitsExist(mvarRestrictedAreaUnits) Then
                ' With unrecognised units, RestrictedAreaSqFt keeps its previous value. Example: 2
                ' square inches is 2 / 144, about 0.0139 ft^2.
                RestrictedAreaSqFt = mvarRestrictedArea * UNITS.Convert_To_Feet_Squared(CStr(mvarRestrictedAreaUnits))
            End If
        End Set
    End Property

    Public Property RestrictedAreaUnits() As String
        Get
            'Return restricted area units for the valve
            RestrictedAreaUnits = mvarRestrictedAreaUnits
        End Get
        Set(ByVal Value As String)
            'Set the restricted area units
            mvarRestrictedAreaUnits = Value
            'Set the restricted area value in ft^2
            If UnitsExist(mvarRestrictedAreaUnits) Then
                ' Changing the units does not convert the stored number. The same RestrictedArea
                ' value is reinterpreted in the new units, so 2 entered as square inches becomes 2
                ' square feet if the units are switched to square feet.
                RestrictedAreaSqFt = mvarRestrictedArea * UNITS.Convert_To_Feet_Squared(mvarRestrictedAreaUnits)
            End If
        End Set
    End Property

    '**************************************
    '* Valve inlet diameter or area       *
    '**************************************
    Public Property ID() As Single
        Get
            'Return inlet diameter value
            ID = mvarID
        End Get
        Set(ByVal Value As Single)
            'Set the inlet diameter value
            mvarID = Value
            'Set a diameter in ft to be used by the solver
            If UnitsExist(IDUnits) Then
                ' With unrecognised units, the solver diameter becomes 0 and UpdateLossFactor is
                ' skipped. Restricted area differs: it keeps its old ft^2 value.
                IDSolver = mvarID * UNITS.Convert_To_Feet(CStr(IDUnits))
                'This needs to be called when a diameter changes
                UpdateLossFactor(diaChangeEnum.diaInput)
            Else
                IDSolver = 0
            End If
        End Set
    End Property

    Public Property IDUnits() As String
        Get
            'Return inlet diameter units
            IDUnits = mvarIDUnits
        End Get
        Set(ByVal Value As String)
            'Set the inlet diameter units
            mvarIDUnits = Value
            'Set a diameter in ft to be used by the solver
            If UnitsExist(mvarIDUnits) Then
                ' As with restricted area, changing the units reinterprets the stored diameter
                ' rather than converting it, and the loss factor is recomputed from the
                ' reinterpreted value.
                IDSolver = mvarID * UNITS.Convert_To_Feet(CStr(IDUnits))
                'This needs to be called when a diameter changes
                UpdateLossFactor(diaChangeEnum.diaInput)
            Else
                IDSolver = 0
            End If
        End Set
    End Property

    ''' <summary>
    ''' Each case reads the current value, lets ChangeSingleValue or ChangeIntegerValue apply
    ''' ChangeCode, and assigns only if that step reports no error and the range check passes. On
    ''' any error the valve keeps its old value.
    ''' </summary>
    Public Function ChangeJctSpecificParams(ByRef PrameterID As ChangeParamsEnum, ByRef ChangeCode As ChangeCodeEnum, ByRef NewSingleParam As Single, ByRef NewIntParam As Integer, ByRef NewStringParam As String) As ChangeObjErrorEnum
        'Change a non-common parameter for this valve
        'Returns an error message if the parameter is an unknown or bad request
        If EXE_Mode Then On Error Resume Next
        Dim NewValue As Single
        Dim NewIntValue As Integer

        ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrNone
        Select Case PrameterID
            '****************************************************************************************
            'Pipe Specific
            Case ChangeParamsEnum.prmPipeSpecialCond
                ' This only validates the request. Open or none is accepted, and nothing is stored
                ' here.
                Select Case NewIntParam
                    Case SpecialCondEnum.specialCondNone, SpecialCondEnum.specialCondOpen
                        ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrNone
                    Case Else
                        ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrParamValueInvalid
                End Select

            Case ChangeParamsEnum.prmPipeOptLevel
                'Set the optimization flag for this valve
                If OptimizeFlag <> -1 Then
                    NewIntValue = OptimizeFlag
                    Call ChangeIntegerValue(ChangeCode, NewIntParam, NewIntValue, ChangeJctSpecificParams)
                    If ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrNone Then
                        'Need to see if the parameter is in the correct range
                        Select Case NewIntValue
                            ' Only levels 0, 2 and 3 are accepted. The flag is left unchanged
                            ' otherwise.
                            Case 0, 2, 3
                                OptimizeFlag = NewIntValue
                            Case Else
                                'Error - not a valid value
                                ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrParamValueInvalid
                        End Select
                    End If
                Else
                    ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrParamValueInvalid
                End If

                '****************************************************************************************
                'Valve specific
            Case ChangeParamsEnum.prmJctVlvLossValue
                'Allow the user to change the loss coefficient values other than percent open
                Select Case LossType
                    Case 0, 1, lossTypeKv
                        NewValue = LossValueUser
                        Call ChangeSingleValue(ChangeCode, NewSingleParam, NewValue, ChangeJctSpecificParams)
                        If ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrNone Then
                            If NewValue > 0.0# Then
                                LossValueUser = NewValue
                            Else
                                ' Zero is allowed only for loss type 1. The Cv and Kv types need a
                                ' strictly positive value.
                                If NewValue = 0.0# And LossType = 1 Then
                                    LossValueUser = NewValue
                                Else
                                    ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrParamValueInvalid
                                End If
                            End If
                        End If
                    Case Else
                        'Loss type was not correct, return a conflict message
                        ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrParamConflict
                End Select

            Case ChangeParamsEnum.prmJctVlvRestrictArea
                NewValue = RestrictedArea
                Call ChangeSingleValue(ChangeCode, NewSingleParam, NewValue, ChangeJctSpecificParams)
                If ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrNone Then
                    If NewValue > 0.0# Then
                        RestrictedArea = NewValue
                    Else
                        'New value out of bounds, return error
                        ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrParamValueInvalid
                    End If
                End If

            Case ChangeParamsEnum.prmJctVlvOpenPercentage
                'Allow the user to change the percent open
                If ValveSource = valveSourceEnum.valveSourceUser And (LossType = 0 Or LossType = lossTypeKv) Then
                    If CvKvFromTable = 1 Then
                        NewValue = PctOpen
                        Call ChangeSingleValue(ChangeCode, NewSingleParam, NewValue, ChangeJctSpecificParams)
                        If ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrNone Then
                            ' Percent open must lie in (0, 100].
                            If NewValue > 0.0# And NewValue <= 100 Then
                                PctOpen = NewValue
                                ' PctOpen must be set first, because the new loss value is
                                ' interpolated from the percent-open curve at that point.
                                LossValueUser = OpenPctInfo.GetInterpolatedValue(PctOpen, 1, True, False, 0)
                            Else
                                ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrParamValueInvalid
                            End If
                        End If
                    Else
                        'Cv or Kv is not taken from the percent open curve.  Cannot change this parameter in this mode.
                        ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrParamConflict
                    End If
                Else
                    'Not using user data with a Cv or Kv loss type, cannot change the percent open
                    ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrParamConflict
                End If

            Case ChangeParamsEnum.prmJctVlvBackPres
                'Allow the user to change the system back pressure
                If ExitType = exitTypeEnum.JCT_VALVE_SYS_PRES_BACK_PRESSURE Then
                    NewValue = BackPressure
                    Call ChangeSingleValue(ChangeCode, NewSingleParam, NewValue, ChangeJctSpecificParams)
                    If ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrNone Then
                        ' A non-positive entry is still accepted if it is above vacuum in absolute
                        ' terms. Example: -5 psig is about 9.7 psia and is accepted, while -20
                        ' psig is below zero psia and is rejected.
                        If NewValue > 0.0# Then
                            BackPressure = NewValue
                        Else
                            Dim tempP As Single = UNITS.ConvertPressure(NewValue, BackPressureUnits, "psia", -1)
                            If tempP > 0 Then
                                BackPressure = NewValue
                            Else
                                ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrParamValueInvalid
                            End If
                        End If
                    End If
                Else
                    'Back pressure not an exit type, return a conflict message
                    ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrParamConflict
                End If

            Case ChangeParamsEnum.prmJctVlvBackTemp
                'Change the system back temperature
                If IsHeatTransferModeled() And ExitType = exitTypeEnum.JCT_VALVE_SYS_PRES_BACK_PRESSURE Then
                    NewValue = BackTemperature
                    Call ChangeSingleValue(ChangeCode, NewSingleParam, NewValue, ChangeJctSpecificParams)
                    If ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrNone Then
                        If NewValue > 0.0# Then
                            BackTemperature = NewValue
                        Else
                            ' Same rule as back pressure, using absolute temperature. Example: -40
                            ' deg. F is 419.67 deg. R and is accepted, while -500 deg. F is about
                            ' -40 deg. R and is rejected.
                            Dim tempT As Single = UNITS.ConvertTemperature(NewValue, BackTemperatureUnits, "deg. R")
                            If tempT > 0.0# Then
                                BackTemperature = NewValue
                            Else
                                ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrParamValueInvalid
                            End If
                        End If
                    End If
                Else
                    'Heat transfer not modeled or back pressure not an exit type
                    'return a conflict error message
                    ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrParamConflict
                End If

            ' Parameters that are not valve-specific are reported as an invalid ID, not as a
            ' conflict.
            Case Else

                'If we get this far no valid value has been processed
                ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrInvalidParamID
        End Select

    End Function

    Public Function RemoveNonCustomData(ByRef InString As String) As String
        If EXE_Mode Then On Error Resume Next
        Dim Index As Integer

        RemoveNonCustomData = InString

        'Null the field that follows the curve fit constants
        Index = 23 + NumCurveFitConsts
        ' The field positions depend on NumCurveFitConsts. This must match the count used when the
        ' string was written. Example: with 4 constants, fields 27 and 28 are blanked.
        RemoveNonCustomData = NullFieldInString(RemoveNonCustomData, Index, sepTypeEnum.SepTypeComma)

        'Null the next field
        Index = Index + 1
        RemoveNonCustomData = NullFieldInString(RemoveNonCustomData, Index, sepTypeEnum.SepTypeComma)

    End Function

End Class
