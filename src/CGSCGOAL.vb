' Holds one goal-seek target: a quantity at a pipe or junction, the difference between two of
' them, or the sum, maximum or minimum over a named group, with a target value and its units.
' BuildData and ParseData turn the definition into a comma-separated record and back, and
' ParseData also resolves indices and the steady flag. Before a solve, SetupSolver resolves tags
' to array indices, checks that the objects exist and match their recorded types, and converts the
' target into solver base units in GoalValueSolver. During and after the solve,
' GetCurrentSolverValue reads the model outputs and SetGoalValueSolver turns the achieved value
' back into user units. CheckGoalResult compares that value with the target. CheckGoal tests the
' goal against the model's configuration, and ArchiveOutput/UnarchiveOutput save and restore the
' result fields.
Option Strict Off
Option Explicit On

''' <summary>
''' Callers write the Friend fields directly. ObjectIndex1, ObjectIndex2, GroupMaxMinJctType and
''' GoalValueSolver are derived from the other fields, so a change to tags, type or units only takes
''' effect after SetupSolver (or SetObjectIndices and UpdateGroupObjectType) runs again.
''' </summary>
Friend Class CgscGoal
	'General Variables
	Friend GoalID As Integer
	''' <summary>
	''' When True, pipe and junction goals use object 1 minus object 2, and temperature targets are
	''' converted as a difference with no offset. The group branches of GetCurrentSolverValue ignore
	''' it.
	''' </summary>
	Friend Differential As Boolean
	''' <summary>
	''' Any positive value is treated as a junction type code. SetupSolver compares it with the
	''' junction's JctType, and CheckGoal picks its rule set by this code.
	''' </summary>
	Friend ObjectType As Integer '       1 = Junction, 0 = Pipe, -1 = Sum of Pipes/Junctions in Group, -2 = Max/Min of Junctions
	''' <summary>
	''' For pipes and junctions the tag is parsed as an integer and looked up by tag number. For
	''' group goals it is the group name passed to GetGroupNameIndex.
	''' </summary>
	Friend Object1Tag As String
	Friend Object2Tag As String
	''' <summary>
	''' Location on the object, passed to the output lookups and to JctElevation for ambient
	''' pressure. CheckGoal treats location 2 on a heat exchanger as the outlet.
	''' </summary>
	Friend Object1Location As Integer
	Friend Object2Location As Integer
	''' <summary>
	''' The meaning of this code depends on ObjectType. For group sums 0, 1, 2 and 4 map to flow,
	''' pressure, temperature and enthalpy outputs in GetCurrentSolverValue. For pipes and junctions
	''' GetGSCGoalOutParam maps it to an output code.
	''' </summary>
	Friend ParameterType As Integer
	''' <summary>
	''' Read only for group max/min goals, where 1 selects the minimum and 3 the maximum. Any other
	''' value logs and leaves the current value at 0.
	''' </summary>
	Friend GoalOperator As Integer
	''' <summary>
	''' Target expressed in GoalValueUnits. SetupSolver stores the solver-unit equivalent in
	''' GoalValueSolver, and CheckGoalResult compares this user value with mvarGoalActualUser.
	''' </summary>
	Friend GoalValue As Single
	Friend GoalValueUnits As String
	''' <summary>
	''' An empty name makes ParseData mark the goal as steady, so GetGoalSolverValue returns the
	''' fixed GoalValueSolver instead of interpolating TransientTable.
	''' </summary>
	Friend TransientTableName As String
	''' <summary>
	''' Default 1 from Class_Initialize_Renamed. It is written and read with the record but not used
	''' elsewhere in this class.
	''' </summary>
	Friend GoalWeighting As Single
	''' <summary>
	''' When False, SetupSolver returns success at once and SetObjectIndices leaves the indices as
	''' they were. SetupSolver sets it to False when a junction's actual type differs from
	''' ObjectType.
	''' </summary>
	Friend Apply As Boolean
    ''' <summary>
    ''' Array index resolved from Object1Tag, or the WkspGroups index for group goals. A value of 0
    ''' means the object was not found and is rejected by SetupSolver.
    ''' </summary>
    Friend ObjectIndex1 As Integer
    Friend ObjectIndex2 As Integer
    ''' <summary>
    ''' Junction type shared by every member of a max/min group, taken from GetGroupType. It chooses
    ''' the output parameter and unit family in place of ObjectType. It is 0 for all other goals.
    ''' </summary>
    Friend GroupMaxMinJctType As Integer
    ''' <summary>
    ''' Target in solver base units, set by SetupSolver. ArchiveOutput saves it, and
    ''' GetGoalSolverValue returns it for steady goals.
    ''' </summary>
    Friend GoalValueSolver As Single
    ''' <summary>
    ''' Must be assigned before transient use: GetGoalSolverValue interpolates it at the requested
    ''' time in solver units.
    ''' </summary>
    Friend TransientTable As CRawDataSet
	''' <summary>
	''' True only when SetupSolver finds a flow goal in standard or normal volumetric units with a
	''' gas library and concentration balance. Outputs are then requested directly in
	''' GoalValueUnits, and SetGoalValueSolver skips the back-conversion.
	''' </summary>
	Friend SolveGoalInUserUnits As Boolean

    'Private Variables
    Private mvarInitialValue As Single
    Private mvarGoalSteady As Boolean
    ''' <summary>
    ''' Index of the group member that produced the last max/min value. GetCurrentSolverValue sets
    ''' it, SetupSolver resets it to 0, and UnarchiveOutput restores it.
    ''' </summary>
    Private mvarMaxMinObjIndex As Integer
    Private mvarGoalActualSolver As Single
    Private mvarGoalActualUser As Single

	''' <summary>
	''' Emits 13 comma-separated fields in the exact order ParseData reads them back, so any added
	''' or reordered field must change both methods together. Apply and the derived indices are not
	''' written.
	''' </summary>
	Friend Function BuildData() As String
		BuildData = CommonNumbers.CDecimalWrite(CommonStrings.ToSTR(GoalID))
		BuildData = BuildData & "," & CommonNumbers.CBooleanWrite(Differential)
		BuildData = BuildData & "," & CommonNumbers.CDecimalWrite(CommonStrings.ToSTR(ObjectType))
		BuildData = BuildData & "," & Object1Tag
		BuildData = BuildData & "," & Object2Tag
		BuildData = BuildData & "," & CommonNumbers.CDecimalWrite(CommonStrings.ToSTR((Object1Location)))
		BuildData = BuildData & "," & CommonNumbers.CDecimalWrite(CommonStrings.ToSTR(Object2Location))
		BuildData = BuildData & "," & CommonNumbers.CDecimalWrite(CommonStrings.ToSTR(ParameterType))
		BuildData = BuildData & "," & CommonNumbers.CDecimalWrite(CommonStrings.ToSTR(GoalOperator))
		BuildData = BuildData & "," & CommonNumbers.CDecimalWrite(CommonStrings.ToSTR(GoalValue))
		BuildData = BuildData & "," & GoalValueUnits
		' Commas in the table name are removed so they cannot split the record. ParseData restores
		' them with AddFluidComma.
		BuildData = BuildData & "," & CommonStrings.RemoveFluidComma(TransientTableName, "", True)
		BuildData = BuildData & "," & CommonNumbers.CDecimalWrite(CommonStrings.ToSTR(GoalWeighting))
		
	End Function

    ''' <summary>
    ''' Reads fields in BuildData's order. Every Get*Data call is given the same cursor variables i,
    ''' Position and ComKey, so the order of calls here is the record layout.
    ''' </summary>
    Friend Sub ParseData(ByRef DataString As String)
        Dim i As Integer
        Dim Position As Integer
        Dim ComKey As Integer
        Dim TempString As String

        ' The cursor starts at character 1 with no separator type.
        i = 1
        Position = 0
        GetIntegerData(DataString, i, CType(Position, sepTypeEnum), GoalID, ComKey)
        GetBooleanData(DataString, i, CType(Position, sepTypeEnum), Differential, ComKey)
        GetIntegerData(DataString, i, CType(Position, sepTypeEnum), ObjectType, ComKey)
        GetStringData(DataString, i, CType(Position, sepTypeEnum), Object1Tag, ComKey, True)
        GetStringData(DataString, i, CType(Position, sepTypeEnum), Object2Tag, ComKey, True)
        GetIntegerData(DataString, i, CType(Position, sepTypeEnum), Object1Location, ComKey)
        GetIntegerData(DataString, i, CType(Position, sepTypeEnum), Object2Location, ComKey)
        GetIntegerData(DataString, i, CType(Position, sepTypeEnum), ParameterType, ComKey)
        GetIntegerData(DataString, i, CType(Position, sepTypeEnum), GoalOperator, ComKey)
        GetSingleData(DataString, i, CType(Position, sepTypeEnum), GoalValue, ComKey)
        GetStringData(DataString, i, CType(Position, sepTypeEnum), GoalValueUnits, ComKey, True)
        ' The table name is read into a temporary so AddFluidComma can restore the commas
        ' BuildData removed.
        GetStringData(DataString, i, CType(Position, sepTypeEnum), TempString, ComKey, True)
        TransientTableName = CommonStrings.AddFluidComma(TempString, True)
        GetSingleData(DataString, i, CType(Position, sepTypeEnum), GoalWeighting, ComKey)

		' A goal without a transient table is steady. GetGoalSolverValue relies on this flag.
		If CommonStrings.EmptyString(TransientTableName) Then
			mvarGoalSteady = True
		Else
			mvarGoalSteady = False
		End If

        ' Indices must be resolved before UpdateGroupObjectType, which needs ObjectIndex1 to look
        ' up the group. SetObjectIndices does nothing unless Apply is already True.
        SetObjectIndices()
		UpdateGroupObjectType()

    End Sub

    ''' <summary>
    ''' Defaults for a new goal: the units and table name are the text "None", the weighting is 1
    ''' and user-unit solving is off.
    ''' </summary>
    Private Sub Class_Initialize_Renamed()

        GoalValueUnits = "None"
        TransientTableName = "None"
		GoalWeighting = 1
		SolveGoalInUserUnits = False

    End Sub

	Friend Sub New()
		MyBase.New()
		Class_Initialize_Renamed()
	End Sub

    ''' <summary>
    ''' Prepares the goal for a solve and returns False with messages appended to ErrorString when
    ''' it cannot be used. Steps: resolve indices, check the objects exist, convert GoalValue into
    ''' GoalValueSolver in base units by unit family, then check junction types. The order matters,
    ''' because the pressure conversion reads ObjectIndex1 for the ambient lookup.
    ''' </summary>
    Friend Function SetupSolver(ByRef ErrorString As String) As Boolean
        Dim SolverReadyFlag As Boolean
        Dim GoalUnitsType As Integer
        Dim GoalValueBaseUnits As String
        Dim conFactor As Single
        Dim SpecificJctType As Integer
        Dim PAmbient As Single

        ' In EXE mode a run-time error skips to the next statement, so a failed lookup leaves
        ' defaults instead of aborting setup.
        If EXE_Mode Then On Error Resume Next

        SolverReadyFlag = True

        ' Goals that are not applied report ready and keep their previous derived values.
        If Apply = False Then
            SetupSolver = SolverReadyFlag
            Exit Function
        End If

		' Refreshes indices in case pipes, junctions or groups changed since the goal was parsed.
		SetObjectIndices()

		' Each missing object adds a message. Object 2 is checked only for differential pipe and
		' junction goals.
		Select Case ObjectType
			Case 0
                If ObjectIndex1 = 0 Then
                    SolverReadyFlag = False
                    ErrorString = ErrorString & vbNewLine & "Pipe " & Object1Tag & " is used as a goal, but doesn't exists in the current scenario. Cannot use goal."
                End If
                If Differential = True Then
                    If ObjectIndex2 = 0 Then
                        SolverReadyFlag = False
                        ErrorString = ErrorString & vbNewLine & "Pipe " & Object2Tag & " is used as a goal, but doesn't exists in the current scenario. Cannot use goal."
                    End If
                End If
			Case Is > 0
                If ObjectIndex1 = 0 Then
                    SolverReadyFlag = False
                    ErrorString = ErrorString & vbNewLine & "Junction " & Object1Tag & " is used as a goal, but doesn't exists in the current scenario. Cannot use goal."
                End If
                If Differential = True Then
                    If ObjectIndex2 = 0 Then
                        SolverReadyFlag = False
                        ErrorString = ErrorString & vbNewLine & "Junction " & Object2Tag & " is used as a goal, but doesn't exists in the current scenario. Cannot use goal."
                    End If
                End If
            ' Group goals only check the group itself. Member checks are done in CheckGoal through
            ' GetGroupType.
            Case Is < 0
                If ObjectIndex1 = 0 Then
                    SolverReadyFlag = False
                    ErrorString = ErrorString & vbNewLine & "Group " & Object1Tag & " is used as a goal, but it no longer exists. Cannot use goal."
                End If
		End Select
		
		' Cleared on each setup and set again below only for the standard/normal flow case.
		SolveGoalInUserUnits = False

		' Max/min groups take the unit family of their member junction type, so
		' UpdateGroupObjectType runs first. Without units the family is -1 and the factor 1, which
		' falls into the Case Else pass-through below.
		If CommonStrings.UnitsExist(GoalValueUnits) Then
			If ObjectType = -2 Then
				UpdateGroupObjectType()
				SpecificJctType = GroupMaxMinJctType
			Else
				SpecificJctType = ObjectType
			End If
			GoalUnitsType = GetGSCGoalUnitType(SpecificJctType, ParameterType, Differential)
			GoalValueBaseUnits = UnitFamily(GoalUnitsType).BaseUnit
			conFactor = GetConversionFactor(GoalUnitsType, GoalValueUnits, GoalValueBaseUnits)
		Else
			GoalUnitsType = -1
			conFactor = 1
		End If
		
		' Values at or below the special output flag threshold are copied unconverted, so a flag
		' value keeps its meaning in solver units.
		If GoalValue > GetSpecialOutputFlags(0, True) Then
			Select Case GoalUnitsType
					
				' Absolute pressure units, or a constant ambient pressure, are converted with -1
				' as the ambient argument. Gauge units under varying ambient need the local
				' ambient pressure: taken from the pipe location for pipes, from the junction
				' elevation for junctions. For group goals neither branch runs and PAmbient stays
				' 0.
				Case 6 'pressure
                    If IsPressAbsolute(GoalValueUnits) Or COMPDATA.SystemData.AmbientPressureVariation = AmbientPressureVariationEnum.ConstantPressure Then
                        GoalValueSolver = ConvertPressure(GoalValue, GoalValueUnits, GoalValueBaseUnits, -1) 'Leave in absolute...do not convert
                    Else
                        Select Case ObjectType
                            Case 0
                                PAmbient = GetPAmbientAt(PressureAmbientLocationEnum.UsePipeIndex, ObjectIndex1, Object1Location, 0, 0)
                            Case Is > 0
                                PAmbient = GetPAmbientAt(PressureAmbientLocationEnum.UseElevation, 0, 0, JctObj(ObjectIndex1).JctElevation(Object1Location), 0)
                        End Select
                        GoalValueSolver = ConvertPressure(GoalValue, GoalValueUnits, GoalValueBaseUnits, PAmbient) 'Leave in absolute...do not convert
                    End If
				' Head units go through ConvertPressure with -1 like absolute pressure, which
				' keeps any ambient offset out of the value.
				Case 11, 12 'head
					GoalValueSolver = ConvertPressure(GoalValue, GoalValueUnits, GoalValueBaseUnits, -1) 'Leave in absolute...do not convert
				' A temperature difference is scaled by a factor only, while an absolute value
				' also shifts its zero. For example, a 10 deg. F difference becomes 10 deg. R, but
				' 212 deg. F becomes 671.67 deg. R.
				Case 7 'temperature
					If Differential = True Then
						GoalValueSolver = GoalValue * GetConversionFactor(26, GoalValueUnits, "deg. R")
					Else
						GoalValueSolver = ConvertTemperature(GoalValue, GoalValueUnits, "deg. R")
					End If
				' With gas libraries (DatabaseSource 2 or 3) and concentration balance, standard
				' or normal volumetric flow units are left unconverted. The solver is then asked
				' for outputs in those same units.
				Case 5 'flow
					If (SystemData.DatabaseSource = 2 Or SystemData.DatabaseSource = 3) And SolutionData.ConcentrationBalance = True Then 'gas libraries
						If IsStdNormFlow(GoalValueUnits) <> 0 Then 'user specified standard volumetric flow rate units (ie. sm3/h,ncmh,scfm,etc.)
							conFactor = 1 'do not convert, use default
							SolveGoalInUserUnits = True
						End If
					End If
					GoalValueSolver = conFactor * GoalValue
				Case Else 'all other cases
					GoalValueSolver = conFactor * GoalValue
			End Select
		Else
			' At or below the flag threshold, the raw goal value is used as is.
			GoalValueSolver = GoalValue
		End If
		
		' Cleared so that a stale max/min member from an earlier run is not reported.
		mvarMaxMinObjIndex = 0
		
		' The junction's actual type must equal the stored ObjectType. Otherwise the goal is
		' rejected and switched off through Apply = False, so later calls to SetupSolver return
		' early.
		If ObjectType > 0 Then
            ObjectIndex1 = JctIndexFromTag(CommonNumbers.CInteger(Object1Tag, False))
			If ObjectType <> JctObj(ObjectIndex1).JctType Then
				SolverReadyFlag = False
                ErrorString = ErrorString & vbNewLine & "Junction " & Object1Tag & " is a " & JunctionTypeText(JctObj(ObjectIndex1).JctType) & " but the Goal Seek & Control Manager has it as a " & JunctionTypeText(ObjectType) & "."
                ErrorString = ErrorString & vbNewLine & "Redefine goal in Goal Seek & Control Manager."
				Apply = False
			End If
			If Differential = True Then
                ObjectIndex2 = JctIndexFromTag(CommonNumbers.CInteger(Object2Tag, False))
				If ObjectType <> JctObj(ObjectIndex2).JctType Then
					SolverReadyFlag = False
                    ErrorString = ErrorString & vbNewLine & "Junction " & Object2Tag & " is a " & JunctionTypeText(JctObj(ObjectIndex2).JctType) & " but the Goal Seek & Control Manager has it as a " & JunctionTypeText(ObjectType) & "."
                    ErrorString = ErrorString & vbNewLine & "Redefine goal in Goal Seek & Control Manager."
					Apply = False
				End If
			End If
		End If
		
		' Refreshes the max/min junction type after any re-resolution above.
		UpdateGroupObjectType()
		
		SetupSolver = SolverReadyFlag

    End Function

    ''' <summary>
    ''' Target for the current step. Steady goals, steady analysis or XTSEnabled = False return the
    ''' fixed GoalValueSolver. Otherwise TransientTable is interpolated at Time, already in solver
    ''' units.
    ''' </summary>
    Friend Function GetGoalSolverValue(Optional ByRef Time As Single = 0) As Single
        If GoalSteady Or FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeSteady Or XTSEnabled = False Then
            GetGoalSolverValue = GoalValueSolver
        Else
            GetGoalSolverValue = TransientTable.GetInterpolatedValueSolverUnits(Time, 1, True, 0, False, False, False)
        End If
    End Function

    Friend Sub CopyMeFrom_DEAD(ByRef OtherGoal As CgscGoal)

    End Sub

    ''' <summary>
    ''' Reads the quantity the goal controls from the latest model outputs, in solver units unless
    ''' SolveGoalInUserUnits is set. The branch depends on ObjectType: group max/min, group sum,
    ''' pipe, or junction. Pipe and junction goals may subtract object 2. Any ObjectType below -2,
    ''' and groups with no members, return 0.
    ''' </summary>
    Friend Function GetCurrentSolverValue() As Single

        Dim TempInteger As Integer, JctIx As Integer, PipeIx As Integer, i As Integer, NumElements As Integer
        Dim JunctionList() As Integer
        Dim JctVals() As Double, TempGroup As CGroup, TempFloat As Single
        Dim JctOutParam As Integer, PipeOutParam As Integer, TempPipeVals() As Double

        If EXE_Mode Then : On Error Resume Next : End If

        Select Case ObjectType

            ' Collects one value per group member into 1-based arrays, then picks the minimum or
            ' maximum. JunctionList keeps the member's model index so the chosen member can be
            ' reported.
            Case -2 'group max min of junction

                ' ObjectIndex1 must be a valid WkspGroups index here; SetupSolver rejects a 0
                ' index.
                TempGroup = WkspGroups.Item(ObjectIndex1)

                If TempGroup.NumJcts > 0 Then
                    NumElements = TempGroup.NumJcts

                    ' ReDim to NumElements gives slots 0..NumElements, and only slots
                    ' 1..NumElements are filled.
                    ReDim JctVals(NumElements)
                    ReDim JunctionList(NumElements)

                    For i = 1 To NumElements

                        JctIx = TempGroup.JctIndex(i)
                        JctVals(i) = GetJctSolverValue(JctIx, Object1Location)
                        JunctionList(i) = JctIx

                    Next i

                End If

                ' If the group has pipes, the arrays are rebuilt from the pipes, and NumElements
                ' and the values come from pipe outputs.
                If TempGroup.NumPipes > 0 Then
                    NumElements = TempGroup.NumPipes
                    ReDim JctVals(NumElements)
                    ReDim JunctionList(NumElements)

                    For i = 1 To NumElements
                        PipeIx = TempGroup.PipeIndex(i)
                        JctVals(i) = GetPipeSolverValue(PipeIx, Object1Location)
                        JunctionList(i) = PipeIx
                    Next
                End If
                TempGroup = Nothing

                'CDW-7072 18n) Flow,Head and Pressure Goals for Maximum and Minimum of a Group each have two zero settings, one in user units and second without units.
                'Hence, the SolverValue is 4 decimal places more precise than the UserValue. For example, the UserValue is 0.2350 and the SolverValue may be 1.234E-05.
                Select Case GoalOperator
                    Case 1 ' Minimum
                        ' MaxMinSet returns the extreme value and sets TempInteger to its 1-based
                        ' position. That position is mapped back through JunctionList to a model
                        ' index for MaxMinObjIndex.
                        TempFloat = MaxMinSet(NumElements, JctVals, MaxMinEnum.MinFlag, TempInteger)
                        mvarMaxMinObjIndex = JunctionList(TempInteger)
                    Case 3 ' Maximum
                        TempFloat = MaxMinSet(NumElements, JctVals, MaxMinEnum.MaxFlag, TempInteger)
                        mvarMaxMinObjIndex = JunctionList(TempInteger)
                    Case Else
                        WriteLog()
                End Select
                GetCurrentSolverValue = TempFloat

            ' Adds one output over all pipes and junctions of the group. Output arrays are indexed
            ' by model index, not by member position. Example: members with flows 2.0, 3.5 and 1.5
            ' give 7.0.
            Case -1 'group sum of junctions/pipes

                ' Skipped for a missing or empty group, and the function returns 0.
                If ObjectIndex1 > 0 And (WkspGroups.Item(ObjectIndex1).NumJcts + WkspGroups.Item(ObjectIndex1).NumPipes) > 0 Then

                    ' The goal parameter maps to separate output codes for junctions and pipes.
                    ' Parameter types not listed leave both codes at 0.
                    Select Case ParameterType
                        Case 0 ' goal type is flow
                            JctOutParam = 30  'Flow
                            PipeOutParam = 3
                        Case 1 ' goal type is pressure
                            JctOutParam = 29  'Pressure
                            PipeOutParam = 4
                        Case 2 ' goal type is Temperature
                            JctOutParam = 52  'Temperature
                            PipeOutParam = 18
                        Case 4 ' goal type is enthalpy
                            JctOutParam = 35  'enthalpy/btu
                            PipeOutParam = 69
                    End Select

                    If WkspGroups.Item(ObjectIndex1).NumJcts > 0 Then

                        ' Sized to the highest junction index, because GetJctOutputVars writes
                        ' into the slot of the requested junction.
                        ReDim JctVals(MaxJctIndex)
                        TempGroup = WkspGroups.Item(ObjectIndex1)
                        For i = 1 To TempGroup.NumJcts
                            JctIx = TempGroup.JctIndex(i)

                            GetJctOutputVars(JctVals, JctOutParam, "", JctIx, False, -1, False, 3)

                            ' Flagged or missing outputs count as zero in the sum. For spray
                            ' nozzle junctions (type 16), flow and pressure goals query alternate
                            ' output codes instead.
                            If JctVals(JctIx) < GetSpecialOutputFlags(0, False) Then
                                JctVals(JctIx) = 0

                                If JctObj(JctIx).JctType = 16 Then
                                    Select Case ParameterType
                                        Case 0 ' goal type is flow
                                            GetJctOutputVars(JctVals, 28, "", JctIx, False, -1, False, 3)
                                            JctVals(JctIx) = JctVals(JctIx)
                                        Case 1 ' goal type is pressure
                                            GetJctOutputVars(JctVals, 27, "", JctIx, False, -1, False, 3)
                                            JctVals(JctIx) = JctVals(JctIx)
                                    End Select
                                End If
                            End If

                        Next i
                        TempGroup = Nothing
                    End If
                    If WkspGroups.Item(ObjectIndex1).NumPipes > 0 Then

                        ' Pipe results use their own array, also indexed by model pipe index up to
                        ' MaxPipeIndex.
                        ReDim TempPipeVals(MaxPipeIndex)

                        TempGroup = WkspGroups.Item(ObjectIndex1)
                        For i = 1 To TempGroup.NumPipes
                            PipeIx = TempGroup.PipeIndex(i)

                            GetPipeOutputVars(TempPipeVals, PipeOutParam, "", PipeIx, False, False, -1, False, 3)
                            If TempPipeVals(PipeIx) < GetSpecialOutputFlags(0, False) Then TempPipeVals(PipeIx) = 0
                        Next i
                        TempGroup = Nothing
                    End If

                    ' The sum walks the group's members again and reads each model-indexed slot
                    ' filled above.
                    TempFloat = 0
                    With WkspGroups.Item(ObjectIndex1)
                        For i = 1 To .NumJcts
                            JctIx = .JctIndex(i)
                            TempFloat = TempFloat + JctVals(JctIx)
                        Next i
                        For i = 1 To .NumPipes
                            PipeIx = .PipeIndex(i)
                            TempFloat = TempFloat + TempPipeVals(PipeIx)
                        Next i
                    End With
                    GetCurrentSolverValue = TempFloat

                End If

            ' A single pipe value, or the difference object 1 minus object 2 when differential.
            ' For example, pressures of 50 and 42 give 8. An unresolved index leaves that term
            ' out.
            Case 0 ' Goal for pipe

                If ObjectIndex1 > 0 Then
                    GetCurrentSolverValue = GetPipeSolverValue(ObjectIndex1, Object1Location)
                End If

                If Differential = True Then
                    If ObjectIndex2 > 0 Then
                        GetCurrentSolverValue = GetCurrentSolverValue - GetPipeSolverValue(ObjectIndex2, Object2Location)
                    End If
                End If

            ' Same rule for junctions, using the junction output lookup.
            Case Is > 0 ' Goal for junction

                If ObjectIndex1 > 0 Then
                    GetCurrentSolverValue = GetJctSolverValue(ObjectIndex1, Object1Location)
                End If

                If Differential = True Then
                    If ObjectIndex2 > 0 Then
                        GetCurrentSolverValue = GetCurrentSolverValue - GetJctSolverValue(ObjectIndex2, Object2Location)
                    End If
                End If

        End Select

    End Function

    ''' <summary>
    ''' Checks whether the goal can work with the object's current configuration, such as closed
    ''' pipes, controller types or heat transfer being off. It returns False and appends a sentence
    ''' to ErrorString on failure. ObjectIndex and ObjectTag are parameters so callers can check
    ''' either object of a differential goal.
    ''' </summary>
    Friend Function CheckGoal(ByRef ErrorString As String, ByRef ObjectIndex As Integer, _
                               ByRef ObjectTag As String) As Boolean
        Dim Temp As String
        CheckGoal = True
        ' Indices that are 0, negative or beyond the pipe or junction arrays return True without
        ' any check.
        If ObjectIndex <= 0 Then Exit Function
        If ObjectType = 0 Then
            If ObjectIndex > MaxPipeIndex Then Exit Function
        ElseIf ObjectType > 0 Then
            If ObjectIndex > MaxJctIndex Then Exit Function
        End If
        ' Each failing rule sets CheckGoal to False and puts the reason in Temp. The message is
        ' assembled after the Select, with a prefix chosen by object kind.
        Select Case ObjectType
            Case -2 'max min of junctions
                ' GetGroupType returns negative codes for groups unsuitable for max/min. Mixed
                ' junction types (-1) and mixed pipes/junctions (-2) matter only here, because a
                ' max/min needs one output type for all members.
                Select Case GetGroupType(ObjectIndex, True)
                    Case -1
                        CheckGoal = False
                        Temp = "is based on a Group which has multiple types of junctions."
                        Temp = Temp & " This type of goal only works with Groups which have all the same type of junction."
                    Case -2
                        CheckGoal = False
                        Temp = "is based on a Group which has both pipes and junctions."
                        Temp = Temp & " This type of goal only works with Groups which have either all pipes or all junctions of the same type."
                    Case -3
                        CheckGoal = False
                        Temp = "is based on a group which has missing pipes and/or junctions in this scenario."
                    Case -4
                        CheckGoal = False
                        Temp = "does not have any pipes or junctions."
                    Case -5
                        CheckGoal = False
                        Temp = "has subgroups, which are not allowed in goal seek and control."
                End Select
            Case -1 'sum of pipes/junctions in group
                ' Group sums allow mixed members but still reject missing members, empty groups
                ' and subgroups.
                Select Case GetGroupType(ObjectIndex, True)
                    Case -3
                        CheckGoal = False
                        Temp = "is based on a group which has missing pipes and/or junctions in this scenario."
                    Case -4
                        CheckGoal = False
                        Temp = "does not have any pipes or junctions."
                    Case -5
                        CheckGoal = False
                        Temp = "has subgroups, which are not allowed in goal seek and control."
                End Select
                ' Group sums cannot use standard/normal volumetric units under dynamic gas mixing.
                ' SetupSolver's user-unit flow path applies per output, not to a mixed sum.
                If (SystemData.DatabaseSource = 2 Or SystemData.DatabaseSource = 3) And SolutionData.ConcentrationBalance = True Then 'gas libraries
                    If IsStdNormFlow(GoalValueUnits) <> 0 Then 'user specified standard volumetric flow rate units (ie. sm3/h,ncmh,scfm,etc.)
                        CheckGoal = False
                        Temp = "is a group sum goal which cannot use dynamic gas mixing and 'Normal' or 'Standard' volumetric flow rate units at the same time."
                    End If
                End If
            Case 0 'pipe
                Select Case ParameterType
                    Case 0, 1, 2, 9, 10, 11, 12, 19, 22 'flow, pressure, temperature, quality, H2, O2, N2, mixture flow, H2O
                        ' Flow-type goals need flow, so a closed pipe fails, whether closed by
                        ' special condition 1 or by another object in PipeClosedBy.
                        If PipeObj(ObjectIndex).SpecialCondition = 1 Or PipeObj(ObjectIndex).PipeClosedBy <> vbNullString Then 'pipe is closed
                            CheckGoal = False
                            Temp = "has a goal for " & GetGSCGoalText(ObjectType, ParameterType) & " but it is closed and has no flow."
                        End If
                    ' Heat-related pipe outputs need heat transfer modeled, and also an open pipe.
                    Case 13, 14, 15, 17, 18, 20, 21, 23, 24, 25, 27 'heat rate,heat,power,shearleftforce,MH2,MO2,MN2,MVP
                        If IsHeatTransferModeled() = False Then
                            CheckGoal = False
                            Temp = "has a goal for " & GetGSCGoalText(ObjectType, ParameterType) & " but heat transfer is not being modeled."
                        Else
                            If PipeObj(ObjectIndex).SpecialCondition = 1 Or PipeObj(ObjectIndex).PipeClosedBy <> vbNullString Then 'pipe is closed
                                CheckGoal = False
                                Temp = "has a goal for " & GetGSCGoalText(ObjectType, ParameterType) & " but is closed and has no flow."
                            End If
                        End If
                    Case 16 'convective heat transfer rate
                        If IsHeatTransferModeled() = False Then
                            CheckGoal = False
                            Temp = "has a goal for " & GetGSCGoalText(ObjectType, ParameterType) & " but heat transfer is not being modeled."
                        Else
                            ' Convective heat transfer rate is accepted only for heat transfer
                            ' models 2, 5, 6 and 7.
                            If PipeObj(ObjectIndex).HeatTransferModel <> 2 And PipeObj(ObjectIndex).HeatTransferModel <> 5 And PipeObj(ObjectIndex).HeatTransferModel <> 6 And (PipeObj(ObjectIndex).HeatTransferModel <> 7) Then
                                CheckGoal = False
                                Temp = "has a goal for " & GetGSCGoalText(ObjectType, ParameterType) & " and it's heat transfer model must be Convective but it's not."
                            ElseIf PipeObj(ObjectIndex).SpecialCondition = 1 Or PipeObj(ObjectIndex).PipeClosedBy <> vbNullString Then 'pipe is closed
                                CheckGoal = False
                                Temp = "has a goal for " & GetGSCGoalText(ObjectType, ParameterType) & " but is closed and has no flow."
                            End If
                        End If
                End Select

            ' A flow or quality goal on a general junction is rejected when more than two pipes
            ' connect to it. Other listed parameters pass, and unknown ones are only logged.
            Case 1 'general junction
                With JctObj(ObjectIndex).JBranch
                    Select Case ParameterType
                        Case 0, 1 'flow/quality
                            ' More than two connected pipes fail the flow or quality check.
                            If JctObj(ObjectIndex).NumberOfPipes > 2 Then
                                CheckGoal = False
                                Temp = "has more than two pipes."
                            End If
                        Case 2, 3, 4, 5 'valve type, loss coeff or resistance
                        Case Else
                            WriteLog()
                    End Select
                End With
            ' Rules stop a goal from fighting the valve's own control: flow goals on flow control
            ' valves, pressure goals on pressure control valves (types 0, 1) and loss goals on
            ' pressure drop valves (type 3). Each applies only while SpecialCondition is 0.
            Case 9 'Control Valve
                With JctObj(ObjectIndex).JControlValve
                    Select Case ParameterType
                        Case 0, 1 'flow, quality
                            If JctObj(ObjectIndex).SpecialCondition = 1 Then 'closed valve
                                CheckGoal = False
                                Temp = "has a closed special condition."
                            ' Valve type 2 is a flow control valve, and it blocks a flow goal only
                            ' while SpecialCondition is 0.
                            ElseIf .ValveType = 2 Then 'flow control valve
                                If JctObj(ObjectIndex).SpecialCondition = 0 Then
                                    CheckGoal = False
                                    Temp = "has a goal for flow while the valve itself is a flow control valve."
                                    Temp = Temp & " This type of goal only works with pressure control valves."
                                End If
                            End If
                        Case 2, 3 'pressure (all types)
                            If .ValveType = 0 Or .ValveType = 1 Then 'pressure control valves
                                If JctObj(ObjectIndex).SpecialCondition = 0 Then
                                    CheckGoal = False
                                    Temp = "has a goal for pressure/head while the valve itself is a pressure control valve."
                                    Temp = Temp & " This type of goal only works with pressure drop or flow control valves."
                                End If
                            End If
                        Case 6 'pressure loss or head loss
                            If .ValveType = 3 Then 'pressure drop control valve
                                If JctObj(ObjectIndex).SpecialCondition = 0 Then
                                    CheckGoal = False
                                    Temp = "has a goal for pressure/head loss while the valve itself is a pressure drop control valve."
                                    Temp = Temp & " This type of goal only works with non-pressure drop control valves."
                                End If
                            End If
                        ' Cv and Kv goals need a valve with no special condition at all.
                        Case 8 'Cv
                            If JctObj(ObjectIndex).SpecialCondition <> 0 Then
                                CheckGoal = False
                                Temp = "has a goal for valve Cv but also has a special condition."
                            End If
                        Case 11 'Kv
                            If JctObj(ObjectIndex).SpecialCondition <> 0 Then
                                CheckGoal = False
                                Temp = "has a goal for valve Kv but also has a special condition."
                            End If
                        Case 9 'open percent
                            ' At least two open-percent data points are needed.
                            If .OpenPctInfo.NumDataPoints <= 1 Then
                                CheckGoal = False
                                Temp = "has a goal for valve open percent but does not have open percent data."
                            End If
                        Case 10 'convective heat transfer rate
                            If IsHeatTransferModeled() = False Then
                                CheckGoal = False
                                Temp = "has a goal for " & GetGSCGoalText(ObjectType, ParameterType) & " but heat transfer is not being modeled."
                            Else
                                If JctObj(ObjectIndex).SpecialCondition = 1 Or JctObj(ObjectIndex).JctClosedBy <> vbNullString Then 'jct is closed
                                    CheckGoal = False
                                    Temp = "has a goal for " & GetGSCGoalText(ObjectType, ParameterType) & " but is closed and has no flow."
                                End If
                            End If
                        Case Else
                            WriteLog()
                    End Select
                End With
            ' These junction type codes pass with no extra checks.
            Case 3

            ' Heat rate goals cannot target an assigned heat rate exchanger (HexType 0).
            ' Temperature goals need heat transfer modeled.
            Case 15 'Heat Exchanger
                With JctObj(ObjectIndex).JHeatExch
                    Select Case ParameterType
                        Case 0 ' heat Rate
                            If IsHeatTransferModeled() = False Then
                                CheckGoal = False
                                Temp = "has a goal for " & GetGSCGoalText(ObjectType, ParameterType) & " but heat transfer is not being modeled."
                            Else
                                If .HexType = 0 Then 'assigned heat rate
                                    CheckGoal = False
                                    Temp = "has a goal for heat rate but is an assigned heat rate heat exchanger."
                                    Temp = Temp & " This type of goal only works on non-assigned heat rate heat exchangers."
                                End If
                            End If
                        Case 5 ' Temperature
                            If IsHeatTransferModeled() = False Then
                                CheckGoal = False
                                Temp = "has a goal for " & GetGSCGoalText(ObjectType, ParameterType) & " but heat transfer is not being modeled."
                            Else
                                ' Controlled discharge types 7 and 8 already fix the outlet
                                ' (location 2), so a non-differential outlet temperature goal is
                                ' rejected.
                                If (.HexType = 7 Or .HexType = 8) And Object1Location = 2 And Differential = False Then 'controlled discharge temperature, outlet
                                    CheckGoal = False
                                    Temp = "has a goal for outlet temperature while the heat exchanger itself is a controlled discharge temperature."
                                    Temp = Temp & " This type of goal only works with heat exchangers that are not controlled discharge temperature."
                                End If
                                ' Fixed rise types 10 and 11 already fix the difference between
                                ' two locations of the same exchanger. A differential goal across
                                ' them is rejected only when both tags match and the locations
                                ' differ.
                                If .HexType = 10 And Differential = True Then 'fixed temperature rise
                                    If Object1Tag = Object2Tag And Object1Location <> Object2Location Then
                                        CheckGoal = False
                                        Temp = "has a goal for temperature differential while the heat exchanger itself is a fixed temperature rise type."
                                        Temp = Temp & " This type of goal only works with heat exchangers that are not fixed temperature rise types."
                                    End If
                                End If
                                If .HexType = 11 And Differential = True Then 'fixed enthalpy rise
                                    If Object1Tag = Object2Tag And Object1Location <> Object2Location Then
                                        CheckGoal = False
                                        Temp = "has a goal for temperature differential while the heat exchanger itself is a fixed enthalpy rise type."
                                        Temp = Temp & " This type of goal only works with heat exchangers that are not fixed enthalpy rise types."
                                    End If
                                End If
                            End If
                        Case 1, 2, 3, 4 'U value, porosity, frictional loss of tubes, heat leak to ambient
                        Case Else
                            WriteLog()
                    End Select
                End With
            Case 4

            ' A pump curve (PumpType 0) with a speed controller cannot also follow flow or
            ' pressure goals. Assigned flow pumps (types 1, 2) reject flow goals.
            Case 17 'Pump
                With JctObj(ObjectIndex).JPump
                    Select Case ParameterType
                        Case 0, 1 'flow, quality
                            If .PumpType = 1 Or .PumpType = 2 Then 'flow pump- can not use flow goal
                                CheckGoal = False
                                Temp = "has a goal for flow but is an assigned flow type pump."
                                Temp = Temp & " This type of goal only works on non-assigned flow pumps."
                            ElseIf .PumpType = 0 And .ControlType <> 0 Then 'pump curve with controller
                                CheckGoal = False
                                Temp = "has a flow or pressure controller to vary speed."
                                Temp = Temp & " If there is a pump curve, this type of goal requries a fixed speed pump."
                            End If
                        Case 2, 3, 4, 5 'pressure/head at L1, L2, H1, H2
                            If .PumpType = 0 And .ControlType <> 0 Then 'pump curve with controller
                                CheckGoal = False
                                Temp = "has a goal for pressure/head while the pump itself has a controller."
                                Temp = Temp & " This type of goal only works with pumps without controllers."
                            End If
                        Case 6, 7 'pressure/head rise
                            ' Fixed pressure/head rise pumps (types 3, 4) reject rise goals.
                            If .PumpType = 3 Or .PumpType = 4 Then 'fixed pressure/head rise
                                CheckGoal = False
                                Temp = "has a goal for pressure/head rise but is already a fixed pressure/head rise type pump."
                                Temp = Temp & " This type of goal only works with non-fixed pressure/head rise pumps."
                            End If
                        Case 8, 9 'power
                        
                        ' Percent of best efficiency point needs a pump curve (type 0) with
                        ' efficiency data.
                        Case 12 '% of BEP
                            If .PumpType <> 0 Then 'not a pump curve
                                CheckGoal = False
                                Temp = "has a goal for % of BEP but does not have pump curve data."
                                Temp = Temp & " This type of goal only works with pump curve analysis type pumps."
                            Else
                                If .PumpType = 0 Then
                                    If Not .EfficiencyDataExists(0) Then
                                        CheckGoal = False
                                        Temp = "has a goal for % of BEP but does not have efficiency or power curve data."
                                    End If
                                End If
                            End If
                        Case 13 'pump ratio
                        
                        Case Else
                            WriteLog()
                    End Select
                End With
            Case 2
                
            ' Closed spray nozzles cannot meet a flow goal.
            Case 16 'Spray Nozzle
                With JctObj(ObjectIndex).JSpray
                    Select Case ParameterType
                        Case 0, 1 'flow, quality
                            If JctObj(ObjectIndex).SpecialCondition = 1 Then 'closed spray nozzle
                                CheckGoal = False
                                Temp = "has a goal for flow but is closed."
                            End If
                        Case Else
                            WriteLog()
                    End Select
                End With
            ' Tee/wye junctions accept parameters 0 to 3, and any other parameter is only logged.
            Case 7 'tee/wye
                With JctObj(ObjectIndex).JTeeWye
                    Select Case ParameterType
                        Case 0, 1, 2, 3 'flow, quality, temperature, enthalpy
                        Case Else
                            WriteLog()
                    End Select
                End With
            Case 22
                
            Case 23
                
            Case 24
                
            Case 25
                
            Case 26
                
            Case 27
                
        End Select
        ' Builds one message line: object kind, tag, reason and a closing sentence. A newline is
        ' added first only when ErrorString already has text.
        If CheckGoal = False Then
            Select Case ObjectType
                Case Is > 0 'junction
                    If Len(ErrorString) > 0 Then ErrorString = ErrorString & vbNewLine
                    ErrorString = ErrorString & JunctionTypeText(ObjectType) & " junction " & ObjectTag
                    ErrorString = ErrorString & " "
                    ErrorString = ErrorString & Temp
                    ErrorString = ErrorString & " Cannot use as a goal."
                Case 0 'pipe
                    If Len(ErrorString) > 0 Then ErrorString = ErrorString & vbNewLine
                    ErrorString = ErrorString & "Pipe " & ObjectTag
                    ErrorString = ErrorString & " "
                    ErrorString = ErrorString & Temp
                    ErrorString = ErrorString & " Cannot use as a goal."
                Case -1, -2 'group
                    If Len(ErrorString) > 0 Then ErrorString = ErrorString & vbNewLine
                    ErrorString = ErrorString & "Group " & ObjectTag
                    ErrorString = ErrorString & " "
                    ErrorString = ErrorString & Temp
                    ErrorString = ErrorString & " Cannot use as a goal."
            End Select
        End If
    End Function

    ''' <summary>
    ''' Snapshots the current output before a goal-seek run, exposed through InitialValue.
    ''' </summary>
    Friend Sub InitializeGoal()
		mvarInitialValue = GetCurrentSolverValue()

    End Sub

    ''' <summary>
    ''' Returns one pipe output at a location in solver or user units, or 0 for index 0 or a flagged
    ''' value. The sign of GetGSCGoalOutParam selects the source: positive for general pipe outputs,
    ''' otherwise heat transfer outputs queried with the absolute code.
    ''' </summary>
    Private Function GetPipeSolverValue(ByRef PipeIndex As Integer, ByRef Location As Integer) As Double
        Dim OutParam As Integer, PipeVals() As Double, PipeHTVals() As Double

        If PipeIndex = 0 Then Exit Function

        OutParam = GetGSCGoalOutParam(0, ParameterType, Location)

        If OutParam > 0 Then
            ' The array only needs to reach PipeIndex, because the value is read from that slot.
            ReDim PipeVals(PipeIndex)
            ' In user-unit mode GoalValueUnits is passed, so the value matches SetupSolver's
            ' unconverted target.
            If SolveGoalInUserUnits = True Then
                GetPipeOutputVars(PipeVals, OutParam, GoalValueUnits, PipeIndex, False, True, -1, False, 3)
            Else
                GetPipeOutputVars(PipeVals, OutParam, "", PipeIndex, False, False, -1, False, 3)
            End If
            ' Flag values at or below the threshold become 0, so the goal sees no output rather
            ' than a sentinel.
            If PipeVals(PipeIndex) > GetSpecialOutputFlags(0, True) Then
                GetPipeSolverValue = PipeVals(PipeIndex)
            Else
                GetPipeSolverValue = 0
            End If
        Else
            ' The heat transfer array is sized to MaxPipeIndex, and only the requested pipe's slot
            ' is read.
            ReDim PipeHTVals(MaxPipeIndex)
            If SolveGoalInUserUnits = True Then
                GetPipeHTOutputVars(PipeHTVals, Math.Abs(OutParam), GoalValueUnits, PipeIndex)
            Else
                GetPipeHTOutputVars(PipeHTVals, Math.Abs(OutParam), "", PipeIndex)
            End If
            If PipeHTVals(PipeIndex) > GetSpecialOutputFlags(0, True) Then
                GetPipeSolverValue = PipeHTVals(PipeIndex)
            Else
                GetPipeSolverValue = 0
            End If
        End If

    End Function

    ''' <summary>
    ''' Junction counterpart of GetPipeSolverValue. Positive output codes use general junction
    ''' outputs. Other codes use one-element summary queries by junction category. Index 0 or a
    ''' flagged value gives 0.
    ''' </summary>
    Private Function GetJctSolverValue(ByRef JctIndex As Integer, ByRef Location As Integer) As Double
        Dim OutParam As Integer, JunctionVals() As Double
        Dim JunctionList() As Integer, JctType As Integer

        If JctIndex = 0 Then Exit Function

        ' Max/min group members use the group's shared junction type to choose the output code.
        If ObjectType = -2 Then
            JctType = GroupMaxMinJctType
        Else
            JctType = ObjectType
        End If

        OutParam = GetGSCGoalOutParam(JctType, ParameterType, Location)

        If OutParam > 0 Then
            ReDim JunctionVals(JctIndex)
            If SolveGoalInUserUnits = True Then
                GetJctOutputVars(JunctionVals, OutParam, GoalValueUnits, JctIndex, True, -1, False, 3)
            Else
                GetJctOutputVars(JunctionVals, OutParam, "", JctIndex, False, -1, False, 3)
            End If
            If JunctionVals(JctIndex) > GetSpecialOutputFlags(0, True) Then
                GetJctSolverValue = JunctionVals(JctIndex)
            Else
                GetJctSolverValue = 0
            End If
        Else
            ' Summary routines take lists, so a one-item list with this junction is built, and the
            ' result comes back in slot 1.
            ReDim JunctionVals(1)
            ReDim JunctionList(1)
            JunctionList(1) = JctIndex

            ' Only pumps, valves (8, 9, 10, 21, 27), heat exchangers and tanks have a summary
            ' query. Other types leave slot 1 at 0, and the result is 0.
            Select Case JctType

                Case 17 'pump
                    If SolveGoalInUserUnits = True Then
                        GetPumpSumOutputVars(1, JunctionList, JunctionVals, Math.Abs(OutParam), GoalValueUnits, 1, True, True, -1, False)
                    Else
                        GetPumpSumOutputVars(1, JunctionList, JunctionVals, Math.Abs(OutParam), "", 1, True, False, -1, False)
                    End If

                Case 8, 9, 10, 21, 27
                    If SolveGoalInUserUnits = True Then
                        GetValveSumOutputVars(1, JunctionList, JunctionVals, Math.Abs(OutParam), GoalValueUnits, 1, True, -1, False)
                    Else
                        GetValveSumOutputVars(1, JunctionList, JunctionVals, Math.Abs(OutParam), "", 1, False, -1, False)
                    End If

                Case 15 'heat exchanger
                    If SolveGoalInUserUnits = True Then
                        GetHexSumOutputVars(1, JunctionList, JunctionVals, Math.Abs(OutParam), GoalValueUnits, 1, True, -1, False)
                    Else
                        GetHexSumOutputVars(1, JunctionList, JunctionVals, Math.Abs(OutParam), "", 1, False, -1, False)
                    End If

                Case 2 'tank
                    If SolveGoalInUserUnits = True Then
                        GetTankSumOutputVars(1, JunctionList, JunctionVals, Math.Abs(OutParam), GoalValueUnits, 1, True, -1, False)
                    Else
                        GetTankSumOutputVars(1, JunctionList, JunctionVals, Math.Abs(OutParam), "", 1, False, -1, False)
                    End If

            End Select

            ' As with general outputs, a flagged value is reported as 0.
            If JunctionVals(1) > GetSpecialOutputFlags(0, True) Then
                GetJctSolverValue = JunctionVals(1)
            Else
                GetJctSolverValue = 0
            End If

        End If

    End Function

    ''' <summary>
    ''' Value captured by InitializeGoal. It stays 0 until that runs.
    ''' </summary>
    Friend ReadOnly Property InitialValue() As Single
        Get
            InitialValue = mvarInitialValue
        End Get
    End Property

    ''' <summary>
    ''' Set only by ParseData from whether a transient table name exists.
    ''' </summary>
    Friend ReadOnly Property GoalSteady() As Boolean
        Get
            GoalSteady = mvarGoalSteady
        End Get
    End Property

    ''' <summary>
    ''' Model index of the member picked by the last group max/min evaluation.
    ''' </summary>
    Friend ReadOnly Property MaxMinObjIndex() As Integer
        Get
            MaxMinObjIndex = mvarMaxMinObjIndex
        End Get
    End Property

    ''' <summary>
    ''' Achieved value in solver units from the last SetGoalValueSolver.
    ''' </summary>
    Friend ReadOnly Property GoalActualSolver() As Single
        Get
            GoalActualSolver = mvarGoalActualSolver
        End Get
    End Property

    ''' <summary>
    ''' Achieved value in GoalValueUnits, compared with GoalValue by CheckGoalResult.
    ''' </summary>
    Friend ReadOnly Property GoalActualUser() As Single
        Get
            GoalActualUser = mvarGoalActualUser
        End Get
    End Property

    ''' <summary>
    ''' Records the achieved value: NewVal when ForceNewVal is True, otherwise a fresh
    ''' GetCurrentSolverValue. It then converts that value from base units to GoalValueUnits using
    ''' the inverse of SetupSolver's conversions.
    ''' </summary>
    Friend Sub SetGoalValueSolver(Optional ByRef NewVal As Single = 0, Optional ByRef ForceNewVal As Boolean = False)
		Dim SpecificJctType As Integer, GoalValueBaseUnits As String, GoalUnitsType As Integer
        Dim PAmbient As Single

        If ForceNewVal = True Then
            mvarGoalActualSolver = NewVal
        Else
            mvarGoalActualSolver = GetCurrentSolverValue()
        End If

        'overwrite saved value with value in user units if it exists ( eg. sum of junctions in group )
		
		If CommonStrings.UnitsExist(GoalValueUnits) And SolveGoalInUserUnits = False Then
			' Conversion is skipped when there are no units, or when the solver already reported
			' in user units. In that case the user value equals the solver value.
			If ObjectType = -2 Then
                UpdateGroupObjectType()
                SpecificJctType = GroupMaxMinJctType
            Else
                SpecificJctType = ObjectType
            End If
            GoalUnitsType = GetGSCGoalUnitType(SpecificJctType, ParameterType, Differential)
            GoalValueBaseUnits = UnitFamily(GoalUnitsType).BaseUnit
            ' Each unit family is reversed as in SetupSolver, swapping source and target units.
            ' Pressure uses the same ambient choice, and group goals again get PAmbient 0.
            Select Case GoalUnitsType
                Case 6 'pressure
					If IsPressAbsolute(GoalValueUnits) Or COMPDATA.SystemData.AmbientPressureVariation = AmbientPressureVariationEnum.ConstantPressure Then
						mvarGoalActualUser = ConvertPressure(mvarGoalActualSolver, GoalValueBaseUnits, GoalValueUnits, -1) 'Leave in absolute...do not convert
					Else
                        Select Case ObjectType
                            Case 0
                                PAmbient = GetPAmbientAt(PressureAmbientLocationEnum.UsePipeIndex, ObjectIndex1, Object1Location, 0, 0)
                            Case Is > 0
                                PAmbient = GetPAmbientAt(PressureAmbientLocationEnum.UseElevation, 0, 0, JctObj(ObjectIndex1).JctElevation(Object1Location), 0)
                        End Select
                        mvarGoalActualUser = ConvertPressure(mvarGoalActualSolver, GoalValueBaseUnits, GoalValueUnits, PAmbient) 'Leave in absolute...do not convert
                    End If
                Case 11, 12 'head
                    mvarGoalActualUser = ConvertPressure(mvarGoalActualSolver, GoalValueBaseUnits, GoalValueUnits, -1) 'Leave in absolute...do not convert
                ' Differences scale by the factor only, and absolute values use the offset
                ' conversion. For example, 671.67 deg. R becomes 212 deg. F.
                Case 7 'temperature
                    If Differential = True Then
                        mvarGoalActualUser = mvarGoalActualSolver * GetConversionFactor(26, "deg. R", GoalValueUnits)
                    Else
                        mvarGoalActualUser = ConvertTemperature(mvarGoalActualSolver, "deg. R", GoalValueUnits)
                    End If
                Case Else
                    ' Other families, including flow, use a multiplicative factor from base to
                    ' user units.
                    mvarGoalActualUser = mvarGoalActualSolver * GetConversionFactor(GoalUnitsType, GoalValueBaseUnits, GoalValueUnits)
            End Select
        Else
            ' Unitless or already-user-unit values are copied across.
            mvarGoalActualUser = mvarGoalActualSolver
        End If
		
    End Sub

    ''' <summary>
    ''' Stores the max/min member junction type, or 0 for other goals and unresolved groups.
    ''' Negative GetGroupType codes pass through as stored values.
    ''' </summary>
    Private Sub UpdateGroupObjectType()

        If (ObjectType <> -2) Or ObjectIndex1 = 0 Then
            GroupMaxMinJctType = 0
        Else
            GroupMaxMinJctType = GetGroupType(ObjectIndex1, True)
        End If

    End Sub

    ''' <summary>
    ''' Maps tags to model indices for the current scenario. Junction and pipe lookups use the
    ''' integer tag, and groups use the name among general-type groups. Nothing changes while Apply
    ''' is False, and object 2 is resolved only for differential goals.
    ''' </summary>
    Friend Sub SetObjectIndices()

        If EXE_Mode Then On Error Resume Next

        If Apply = False Then Exit Sub

        Select Case ObjectType
            Case 0 'pipe
                ObjectIndex1 = PipeIndexFromTag(CommonNumbers.CInteger(Object1Tag, False))
                If Differential = True Then
                    ObjectIndex2 = PipeIndexFromTag(CommonNumbers.CInteger(Object2Tag, False))
                End If
            Case Is > 0 'junction
                ObjectIndex1 = JctIndexFromTag(CommonNumbers.CInteger(Object1Tag, False))
                If Differential = True Then
                    ObjectIndex2 = JctIndexFromTag(CommonNumbers.CInteger(Object2Tag, False))
                End If
            Case Is < 0 'group
                ObjectIndex1 = WkspGroups.GetGroupNameIndex(Object1Tag, CGroup.grouptypeEnum.grouptypeGeneral)
        End Select

    End Sub

    ''' <summary>
    ''' Saves GoalID, GoalValueSolver and MaxMinObjIndex as a 3-field record. The achieved values
    ''' are not stored, because UnarchiveOutput recomputes them.
    ''' </summary>
    Friend Function ArchiveOutput() As String

        If EXE_Mode Then On Error Resume Next
        'GoalActualSolver is already archived elsewhere and is only a scratch pad variable.
        'Updating Goal Post solver values will of course change GoalActualSolver but that is
        ' no reason to archive the GoalActualSolver variable when scenario is saved after Goal Post.
        'CDW-4293, CDW-2504
        ArchiveOutput = CommonNumbers.CDecimalWrite(CommonStrings.ToSTR(GoalID))
        ArchiveOutput = ArchiveOutput & "," & CommonNumbers.CDecimalWrite(CommonStrings.ToSTR(GoalValueSolver))
        ArchiveOutput = ArchiveOutput & "," & CommonNumbers.CDecimalWrite(CommonStrings.ToSTR(mvarMaxMinObjIndex))

    End Function

    ''' <summary>
    ''' Reads the three fields in ArchiveOutput's order, then rebuilds the achieved values from the
    ''' current model outputs.
    ''' </summary>
    Friend Sub UnarchiveOutput(ByRef ArchiveString As String)

        Dim i As Integer, j As Integer, TempIndex As Integer, TempValue As Single, ComKey As Integer

        If EXE_Mode Then On Error Resume Next
        'GoalActualSolver is already archived elsewhere and is only a scratch pad variable.
        'Updating Goal Post solver values will of course change GoalActualSolver but that is
        ' no reason to archive the GoalActualSolver variable when scenario is saved after Goal Post.
        'CDW-4293, CDW-2504
        i = 1
        j = 0
        ' The ID and solver value are read into locals only to advance the cursor. Only
        ' MaxMinObjIndex is restored into the object.
        GetIntegerData(ArchiveString, i, CType(j, sepTypeEnum), TempIndex, ComKey)
        GetSingleData(ArchiveString, i, CType(j, sepTypeEnum), TempValue, ComKey)
        GetIntegerData(ArchiveString, i, CType(j, sepTypeEnum), mvarMaxMinObjIndex, ComKey)
        ' Recomputes the achieved solver and user values from the current results rather than
        ' trusting archived numbers.
        SetGoalValueSolver(0, False)

    End Sub

    ''' <summary>
    ''' Judges whether the achieved user value met the target, with the tolerance chosen by the
    ''' target's size. It returns False with a localized message that shows both values with units.
    ''' </summary>
    Friend Function CheckGoalResult(ByRef ErrorMessage As String) As Boolean
        Dim CheckFlag As Boolean

        CheckFlag = True
        ErrorMessage = ""

        ' For targets above 0.1 in magnitude, NearRealNumbers decides, with 0.995 as its argument.
        If (Math.Abs(GoalValue) > 0.1) Then
            If Not CommonNumbers.NearRealNumbers(mvarGoalActualUser, GoalValue, 0.995) Then
                CheckFlag = False
                ErrorMessage = "GSC Goal may not be valid. User goal: xxxx, Final goal result: yyyy."
                ErrorMessage = LanguageObj.GetLangString(LangGroupEnum.langgroupOPTIMIZATION, ErrorMessage, CommonStrings.ToSTR(GoalValue) & " " & GoalValueUnits, CommonStrings.FormatStandard(mvarGoalActualUser, True) & " " & GoalValueUnits, "", "")
            End If
        ElseIf GoalValue = 0 Then 'user keeps zero in special output flags system of units
            ' A zero target allows an absolute error up to 0.01.
            If Math.Abs(mvarGoalActualUser - GoalValue) > 0.01 Then
                CheckFlag = False
                ErrorMessage = "GSC Goal may not be valid. User goal: xxxx, Final goal result: yyyy."
                ErrorMessage = LanguageObj.GetLangString(LangGroupEnum.langgroupOPTIMIZATION, ErrorMessage, CommonStrings.ToSTR(GoalValue) & " " & GoalValueUnits, CommonStrings.FormatStandard(mvarGoalActualUser, True) & " " & GoalValueUnits, "", "")
            End If
        ElseIf Math.Abs((mvarGoalActualUser - GoalValue) / GoalValue) > 0.001 Then
            ' Small non-zero targets use relative error. For example, a target of 0.05 and a
            ' result of 0.05006 give 0.0012, which is over 0.001 and fails.
            CheckFlag = False
            ErrorMessage = "GSC Goal may not be valid. User goal: xxxx, Final goal result: yyyy."
            ErrorMessage = LanguageObj.GetLangString(LangGroupEnum.langgroupOPTIMIZATION, ErrorMessage, CommonStrings.ToSTR(GoalValue) & " " & GoalValueUnits, CommonStrings.FormatStandard(mvarGoalActualUser, True) & " " & GoalValueUnits, "", "")
        End If

        ' With no message set, ErrorMessage stays empty on success.
        CheckGoalResult = CheckFlag

    End Function

End Class
