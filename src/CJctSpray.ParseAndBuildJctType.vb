' Serializes a spray junction's type-specific settings to and from a comma-separated string, and
' sets their defaults. InitializeJctType sizes the arrays and fills defaults. BuildJctTypeData
' writes the fields in a fixed order, and ParseJctTypeData reads them back in that same order,
' advancing a shared position IPos, so a field added to one must be added at the same spot in the
' other. CustomJctDataOnly removes the same blocks from both sides: the per-pipe losses, the
' constraint and cost data, and the event and transient data. CopyJctTypeFrom builds another
' spray's string and parses it into this object, while UpdateRawDataRefs ties the raw-data key to
' the loss type.
Option Strict Off
Option Explicit On

Imports System.Text

Partial Friend Class CJctSpray
	'********************************************************************************************
	'*** CJctSpray Class
	'********************************************************************************************

	'House-keeping Data SPECIFIC to this junction type ----START ---------


	'Note: EXIT Conditions (Pressure & Temp) are supported for the Non-Cooled Spargers ONLY

	'EXIT PRESSURE

	'EXIT TEMP

	'*************** Used to determine what to do after the number of data points have all been read

	'House-keeping Data SPECIFIC to this junction type ----END ---------

	'if false, then assume flow and junction energy communication occurs in all directions

	'-- Tells how many transient data files there are

	'Type (JctTypeName) of junction object

	Public Sub ParseJctTypeData(ByRef DataString As String, ByRef IPos As Integer, ByRef SepType As Integer, ByRef CustomJctDataOnly As Boolean, ByRef DataStringVersion As Integer, ByRef ErrFlag As Integer, Optional ByRef OrigFileAppNum As appNumbers = appNumbers.appNumberCurrent, Optional ByRef ConvertFromVer As Single = 0.0!)
		'****************************************************************
		'*** Family: Constructor
		'*** This routine parses the data string for this junction type ONLY.
		'****************************************************************
		Dim I As Integer
		Dim J As Integer
		Dim NumCFs_Renamed As Integer
		Dim ZeroVarsFlag As Boolean
		Dim TempPressureFlagValue As Integer
		Dim ConsName As String
		Dim TempRestrictedArea As Single

		' In EXE_Mode a run-time error skips the failing statement and parsing carries on with the
		' next field; ErrFlag is passed to every read so problems can still be reported.
		If EXE_Mode Then
			On Error Resume Next
		End If

		' The PressureType check only records the zero case here; the reset waits until every
		' field is read, so the read order and IPos stay aligned with BuildJctTypeData.
		ZeroVarsFlag = False

		If CustomJctDataOnly = False Then
			' Reads one K_In, K_Out, ElevationDelta triple per pipe, indices 1 to NumJctTypePipes;
			' with 2 pipes the string holds six numbers before SprayType, and with
			' CustomJctDataOnly it starts at SprayType.
			For I = 1 To NumJctTypePipes
				GetSingleData(DataString, IPos, SepType, mvarK_In(I), ErrFlag)
				GetSingleData(DataString, IPos, SepType, mvarK_Out(I), ErrFlag)
				GetSingleData(DataString, IPos, SepType, mvarElevationDelta(I), ErrFlag)
			Next I
		End If


		GetIntegerData(DataString, IPos, SepType, SprayType, ErrFlag)

		GetIntegerData(DataString, IPos, SepType, LossType, ErrFlag)
		GetIntegerData(DataString, IPos, SepType, PressureType, ErrFlag)
		GetStringData(DataString, IPos, SepType, PressureUnits, ErrFlag, True)
		' A PressureType of 0 triggers the block at the end of this routine, which puts pressure,
		' flow and the curve-fit constants back to neutral values.
		If PressureType = 0 Then ZeroVarsFlag = True
		GetIntegerData(DataString, IPos, SepType, FlowType, ErrFlag)
		GetStringData(DataString, IPos, SepType, FlowUnits, ErrFlag, True)

		GetSingleData(DataString, IPos, SepType, MaxGraphX, ErrFlag)

		GetIntegerData(DataString, IPos, SepType, CurveFitType, ErrFlag)
		GetIntegerData(DataString, IPos, SepType, NumCurveFitConsts, ErrFlag)
		' The count just read from the string decides how many constants follow, so it must match
		' the count BuildJctTypeData wrote before its constants.
		For I = 0 To NumCurveFitConsts - 1
			GetSingleData(DataString, IPos, SepType, mvarCurveFitConstant(I), ErrFlag)
		Next I


		GetSingleData(DataString, IPos, SepType, FlowArea, ErrFlag)
		GetStringData(DataString, IPos, SepType, FlowAreaUnits, ErrFlag, True)
		GetIntegerData(DataString, IPos, SepType, SpargerHoles, ErrFlag)

		GetSingleData(DataString, IPos, SepType, LossValue, ErrFlag)

		'EXIT PRESSURE
		GetIntegerData(DataString, IPos, SepType, ExitPressureType, ErrFlag)
		GetSingleData(DataString, IPos, SepType, ExitPressure, ErrFlag)
		GetStringData(DataString, IPos, SepType, ExitPressureUnits, ErrFlag, True)

		' An exit pressure type of 0 is replaced by type 1 with a zero pressure and units "None",
		' discarding the two values just read.
		If ExitPressureType = 0 Then
			ExitPressureType = 1
			ExitPressure = 0.0#
			ExitPressureUnits = "None"
		End If

		'EXIT TEMP
		GetSingleData(DataString, IPos, SepType, ExitTemperature, ErrFlag)
		GetStringData(DataString, IPos, SepType, ExitTemperatureUnits, ErrFlag, True)

		GetStringData(DataString, IPos, SepType, ElevationDeltaUnits, ErrFlag, True)

		'*** Get Constraint Data if exist
		If CustomJctDataOnly = False Then
			' The optimize flag comes first, then a constraint count, then that many names, then
			' the cost description, which is the order BuildJctTypeData writes them in.
			GetIntegerData(DataString, IPos, SepType, mvarOptimizeFlag, ErrFlag)
			GetIntegerData(DataString, IPos, SepType, NumCFs_Renamed, ErrFlag)
			For I = 1 To NumCFs_Renamed
				GetStringData(DataString, IPos, SepType, ConsName, ErrFlag, True)
				' AddFluidComma reverses the RemoveFluidComma applied when the name was written,
				' so names containing commas survive the comma-separated format.
				ConsName = AddFluidComma(ConsName, True)
				AddConstraint(ConsName)
			Next
			'*** Get Cost DB description
			GetStringData(DataString, IPos, SepType, ConsName, ErrFlag, True)
			JctCostDBDesc = AddFluidComma(ConsName, True)
		End If

		'Get restricted area
		GetSingleData(DataString, IPos, SepType, TempRestrictedArea, ErrFlag)
		' The restricted area and its units are only stored while ErrFlag is still 0, so a string
		' that ends early or has failed earlier keeps the current values.
		If ErrFlag = 0 Then RestrictedArea = TempRestrictedArea
		GetStringData(DataString, IPos, SepType, ConsName, ErrFlag, True)
		If ErrFlag = 0 Then RestrictedAreaUnits = ConsName

		If CustomJctDataOnly = False Then

			'*** Read the transient data
			GetIntegerData(DataString, IPos, SepType, PctDependentValues, ErrFlag)
			' The temporary is seeded with the current property value, and whatever GetIntegerData
			' leaves in it is written back; AbsoluteTime goes through the same steps below.
			TempPressureFlagValue = TransientSpecialCondition
			GetIntegerData(DataString, IPos, SepType, TempPressureFlagValue, ErrFlag)
			TransientSpecialCondition = TempPressureFlagValue
			GetIntegerData(DataString, IPos, SepType, mvarRepeatTransient(0), ErrFlag)
			GetIntegerData(DataString, IPos, SepType, mvarRepeatTransient(1), ErrFlag)
			TempPressureFlagValue = AbsoluteTime
			GetIntegerData(DataString, IPos, SepType, TempPressureFlagValue, ErrFlag)
			AbsoluteTime = TempPressureFlagValue

			' Two event slots, 0 and 1, each with eight fields in the same order BuildJctTypeData
			' emits them.
			For J = 0 To 1
				GetIntegerData(DataString, IPos, SepType, mvarEventParameter(J), ErrFlag)
				GetIntegerData(DataString, IPos, SepType, mvarEventOperator(J), ErrFlag)
				GetSingleData(DataString, IPos, SepType, mvarEventValue(J), ErrFlag)
				GetStringData(DataString, IPos, SepType, mvarEventValueUnits(J), ErrFlag, True)
				GetIntegerData(DataString, IPos, SepType, mvarEventFirstLocation(J), ErrFlag)
				GetIntegerData(DataString, IPos, SepType, mvarEventFirstObject(J), ErrFlag)
				GetIntegerData(DataString, IPos, SepType, mvarEventSecondLocation(J), ErrFlag)
				GetIntegerData(DataString, IPos, SepType, mvarEventSecondObject(J), ErrFlag)
			Next J

			' Each transient set is emptied and given one Y group before parsing, so the parsed
			' points replace the old ones rather than adding to them.
			ClearAllTransientData(0, False)
			mvarTransientData(0).ParseDataSetData(DataString, IPos, True)
			ClearAllTransientData(1, False)
			mvarTransientData(1).ParseDataSetData(DataString, IPos, True)

		End If

		' The temporary is reused for the reference density type, and the density fields are read
		' only if no error has been flagged, so a missing tail leaves the current values alone.
		GetIntegerData(DataString, IPos, SepType, TempPressureFlagValue, ErrFlag)
		If ErrFlag = 0 Then
			RefDensityType = CType(TempPressureFlagValue, refdensityEnum)
			GetSingleData(DataString, IPos, SepType, RefDensityUserValue, ErrFlag)
			GetStringData(DataString, IPos, SepType, RefDensityUserUnits, ErrFlag, True)
		End If

		' Runs only after all reads; only NumCurveFitConsts constants are zeroed, using the count
		' read from the string.
		If ZeroVarsFlag = True Then
			PressureType = 1
			PressureUnits = "None"
			FlowType = 1
			FlowUnits = "None"
			For I = 0 To NumCurveFitConsts - 1
				mvarCurveFitConstant(I) = 0
			Next I
		End If
	End Sub

	''' <summary>
	''' Called with TerminateObject False before each parse, it keeps the CRawDataSet object but
	''' leaves it empty, with one Y group, preferred time units on X and "None" on Y.
	''' </summary>
	Public Sub ClearAllTransientData(ByRef Index As Integer, Optional ByRef TerminateObject As Boolean = False)
		'*******************************************************************************************
		'*** This routine re-dimensions the transient array to zero size (removes all values)
		'*** AND REDIMENSIONS any of secondary raw data associated with this object
		'*******************************************************************************************

		If TerminateObject Then
			' Terminating releases the data set, and later calls that use this index need a new
			' CRawDataSet, which InitializeJctType creates.
			mvarTransientData(Index) = Nothing
		Else
			With mvarTransientData(Index)
				.ClearAllXYData()
				.ResetNumYGroups(1)
				.XUnits = ParameterData.PreferredUnits(ParameterList.TimeParm)
				.YUnits(1) = "None"
			End With
		End If
	End Sub

	''' <summary>
	''' Appends one (time, value) point to transient set Index (0 or 1), into Y group 1.
	''' </summary>
	Public Sub AddTransientData(ByRef Index As Integer, ByRef Time As Single, ByRef Trans As Single)
		'*******************************************************************************************
		'*** Add transient data (time AND value) to the Transient array
		'*******************************************************************************************
		Dim count As Integer

		If EXE_Mode Then
			On Error Resume Next
		End If

		With mvarTransientData(Index)
			count = .AddXYData(Time, Trans, 1, -2, False)
		End With
	End Sub

	''' <summary>
	''' Sets every spray field to its default, allocates the per-pipe and curve-fit arrays, creates
	''' both transient data sets and declares which junction features this type supports.
	''' </summary>
	Public Sub InitializeJctType(ByRef JctName As String, ByRef MaxNumPipes As Integer, ByRef SpcCond As Integer)
		'****************************************************************
		'*** Family: Constructor
		'*** This routine intializes the package
		'****************************************************************
		Dim I As Integer
		Dim J As Integer

		If EXE_Mode Then
			On Error Resume Next
		End If

		' JctName, MaxNumPipes and SpcCond are ByRef outputs handing the type name, pipe limit and
		' special condition 0 back to the caller.
		JctName = JctTypeName
		MaxNumPipes = mvarMaxNumPipes
		SpcCond = 0

		' The per-pipe arrays get bounds 0 to mvarMaxNumPipes; parsing and building use indices 1
		' to NumJctTypePipes, which must not exceed this limit.
		mvarMaxNumPipes = MaxNumPipes
		ReDim mvarK_In(mvarMaxNumPipes)
		ReDim mvarK_Out(mvarMaxNumPipes)
		ReDim mvarElevationDelta(mvarMaxNumPipes)

		LossType = 0


		PressureType = ParameterData.PressureType
		PressureUnits = "None"
		FlowType = ParameterData.FlowType
		FlowUnits = "None"
		MaxGraphX = -1
		CurveFitType = 1
		NumCurveFitConsts = 5
		' Five zeroed curve-fit constants, indices 0 to 4.
		ReDim mvarCurveFitConstant(NumCurveFitConsts - 1)
		For I = 0 To NumCurveFitConsts - 1
			mvarCurveFitConstant(I) = 0
		Next I


		FlowAreaUnits = "None"

		ExitPressureType = ParameterData.PressureType
		ExitPressure = 1
		ExitPressureUnits = "None"

		ExitTemperatureUnits = "None"

		ElevationDeltaUnits = "None"

		RestrictedAreaUnits = "None"


		mvarOptimizeFlag = 0
		ClearConstraints()
		JctCostDBDesc = "NA"

		LossValue = 1
		RefDensityType = refdensityEnum.NoCorrection
		RefDensityUserUnits = "None"

		' Both transient slots get a new CRawDataSet, and every event selector starts at -1 with
		' its value units set to "None".
		For J = 0 To 1
			mvarTransientData(J) = New CRawDataSet
			With mvarTransientData(J)
				.ResetNumYGroups(1)
				.XUnits = ParameterData.PreferredUnits(ParameterList.TimeParm)
				.YUnits(1) = "None"
			End With

			mvarEventParameter(J) = -1
			mvarEventOperator(J) = -1
			mvarEventValueUnits(J) = "None"
			mvarEventFirstLocation(J) = -1
			mvarEventFirstObject(J) = -1
			mvarEventSecondLocation(J) = -1
			mvarEventSecondObject(J) = -1
		Next J


		PctDependentValues = 1
		TransientSpecialCondition = 0
		mvarRepeatTransient(0) = 0
		mvarRepeatTransient(1) = 0
		AbsoluteTime = 0


		' These flags declare which feature sets (pipe values, restricted area, constraints,
		' events, cost data, transient data) this junction type supports; transient data in the
		' output file and a reference pressure are marked unsupported.
		JctHasPipeValues = True
		JctHasRestrictedArea = True
		JctHasConstraints = True
		JctHasEvents = True
		JctHasCostData = True

		JctSupportsSpecialCondition = True
		JctSupportsTransientData = True
		JctSupportsTransientDataInOutfile = False
		JctSupportsReferencePressure = False

		JctDirectionalType = False

		NumTransientOutput = 0
		NumTransientDataTypes = 0
	End Sub

	''' <summary>
	''' Constraint names are 1-based; an Index outside 1 to mvarNumConstraints is ignored without
	''' error.
	''' </summary>
	Public Sub RenameConstraint(ByRef Index As Integer, ByRef NewName As String)
		If Index > 0 And Index <= mvarNumConstraints Then
			mvarConstraintName(Index) = NewName
		End If
	End Sub

	''' <summary>
	''' Every field is preceded by a comma, so the result starts with "," and its field order must
	''' match ParseJctTypeData exactly.
	''' </summary>
	Public Function BuildJctTypeData(Optional ByRef CustomJctDataOnly As Boolean = False) As String
		'-- Builds character delimited string defining spray data to be written to a file; The contents
		'   of the character string are separated by a SepFlag. This code must be consistent with the
		'   Parse routine, thus it is included in each CJctType
		'--------------------START of CJctSpray Specific Code-----------------------

		'****************************************************************
		'*** Family: Constructor
		'*** This routine builds the data string
		'****************************************************************
		Dim I As Integer
		Dim J As Integer
		Dim K As Integer
		Dim BuiltString As StringBuilder = New StringBuilder

		If EXE_Mode Then
			On Error Resume Next
		End If

		BuiltString.Append("")


		' One K_In, K_Out, ElevationDelta triple per pipe, left out when only custom data is
		' wanted.
		If CustomJctDataOnly = False Then
			For J = 1 To NumJctTypePipes
				BuiltString.Append("," & CDecimalWrite(ToSTR(mvarK_In(J))))
				BuiltString.Append("," & CDecimalWrite(ToSTR(mvarK_Out(J))))
				BuiltString.Append("," & CDecimalWrite(ToSTR(mvarElevationDelta(J))))
			Next J
		End If

		' Numbers go through ToSTR and then CDecimalWrite, while unit strings are only trimmed.
		BuiltString.Append("," & CDecimalWrite(ToSTR(SprayType)))
		BuiltString.Append("," & CDecimalWrite(ToSTR(LossType)))
		BuiltString.Append("," & CDecimalWrite(ToSTR(PressureType)))
		BuiltString.Append("," & PressureUnits.Trim())
		BuiltString.Append("," & CDecimalWrite(ToSTR(FlowType)))
		BuiltString.Append("," & FlowUnits.Trim())
		BuiltString.Append("," & CDecimalWrite(ToSTR(MaxGraphX)))
		BuiltString.Append("," & CDecimalWrite(ToSTR(CurveFitType)))
		' The count is written ahead of the constants so ParseJctTypeData knows how many values to
		' read.
		BuiltString.Append("," & CDecimalWrite(ToSTR(NumCurveFitConsts)))
		For K = 0 To NumCurveFitConsts - 1
			BuiltString.Append("," & CDecimalWrite(ToSTR(mvarCurveFitConstant(K))))
		Next K

		BuiltString.Append("," & CDecimalWrite(ToSTR(FlowArea)))
		BuiltString.Append("," & FlowAreaUnits.Trim())
		BuiltString.Append("," & CDecimalWrite(ToSTR(SpargerHoles)))
		BuiltString.Append("," & CDecimalWrite(ToSTR(LossValue)))
		BuiltString.Append("," & CDecimalWrite(ToSTR(ExitPressureType)))
		BuiltString.Append("," & CDecimalWrite(ToSTR(ExitPressure)))
		BuiltString.Append("," & ExitPressureUnits.Trim())

		BuiltString.Append("," & CDecimalWrite(ToSTR(ExitTemperature)))
		BuiltString.Append("," & ExitTemperatureUnits.Trim())
		BuiltString.Append("," & ElevationDeltaUnits.Trim())
		'** Output constraint information
		If CustomJctDataOnly = False Then
			BuiltString.Append("," & CDecimalWrite(ToSTR(mvarOptimizeFlag)))
			' The count precedes the names, and each name has its commas handled by
			' RemoveFluidComma so it stays a single field.
			BuiltString.Append("," & CDecimalWrite(ToSTR(mvarNumConstraints)))
			For I = 1 To mvarNumConstraints
				BuiltString.Append("," & RemoveFluidComma(mvarConstraintName(I), "", True))
			Next I
			BuiltString.Append("," & RemoveFluidComma(JctCostDBDesc, "", True))
		End If

		BuiltString.Append("," & CDecimalWrite(ToSTR(RestrictedArea)))
		BuiltString.Append("," & RestrictedAreaUnits.Trim())

		If CustomJctDataOnly = False Then
			'** Output pipe specific data
			BuiltString.Append("," & CDecimalWrite(ToSTR(PctDependentValues)))
			BuiltString.Append("," & CDecimalWrite(ToSTR(TransientSpecialCondition)))
			BuiltString.Append("," & CDecimalWrite(ToSTR(mvarRepeatTransient(0))))
			BuiltString.Append("," & CDecimalWrite(ToSTR(mvarRepeatTransient(1))))
			BuiltString.Append("," & CDecimalWrite(ToSTR(AbsoluteTime)))

			For J = 0 To 1
				BuiltString.Append("," & CDecimalWrite(ToSTR(mvarEventParameter(J))))
				BuiltString.Append("," & CDecimalWrite(ToSTR(mvarEventOperator(J))))
				BuiltString.Append("," & CDecimalWrite(ToSTR(mvarEventValue(J))))
				BuiltString.Append("," & mvarEventValueUnits(J).Trim())
				BuiltString.Append("," & CDecimalWrite(ToSTR(mvarEventFirstLocation(J))))
				BuiltString.Append("," & CDecimalWrite(ToSTR(mvarEventFirstObject(J))))
				BuiltString.Append("," & CDecimalWrite(ToSTR(mvarEventSecondLocation(J))))
				BuiltString.Append("," & CDecimalWrite(ToSTR(mvarEventSecondObject(J))))
			Next J
			' Each transient data set writes its own block, which ParseDataSetData reads back from
			' the same position.
			BuiltString.Append("," & mvarTransientData(0).BuildDataSetData(True))
			BuiltString.Append("," & mvarTransientData(1).BuildDataSetData(True))
		End If

		' The enum is written as its integer value, and ParseJctTypeData casts it back to
		' refdensityEnum.
		BuiltString.Append("," & CDecimalWrite(ToSTR(CType(RefDensityType, Integer))))
		BuiltString.Append("," & CDecimalWrite(ToSTR(RefDensityUserValue)))
		BuiltString.Append("," & RefDensityUserUnits.Trim())

		Return BuiltString.ToString
		'--------------------END of CJctSpray Specific Code-----------------------
	End Function

	''' <summary>
	''' Adds or removes this junction's reference to the raw data set named by RawDataKey in the
	''' current scenario; RawDataKey is ByRef, so the caller sees it changed to "None".
	''' </summary>
	Public Sub UpdateRawDataRefs(ByRef RawDataKey As String, ByRef JctNumber As Integer)
		'****************************************************************
		'*** This routine updates information about references to RawData
		'*** for downstream BC Events
		'****************************************************************
		Dim RetVal As Integer
		If EXE_Mode Then
			On Error Resume Next
		End If

		'*** If the data key is valid, go for it
		If Not EmptyString(RawDataKey) Then

			' Only loss types 2 and 3 register a reference; any other type drops the reference and
			' clears the key.
			If LossType = 2 Or LossType = 3 Then
				RetVal = RawDataManager.AddRawDataReference(RawDataKey, JctNumber, ScenarioMgr.CurrentNumber, 1)
				' A return value of 0 from AddRawDataReference clears the key to "None".
				If RetVal = 0 Then
					RawDataKey = "None"
				End If
			Else
				Call RawDataManager.RemoveRawDataReference(RawDataKey, JctNumber, ScenarioMgr.CurrentNumber)
				RawDataKey = "None"
			End If
		End If

	End Sub

	''' <summary>
	''' Copies another spray's type data by writing it and reading it back (BuildJctTypeData,
	''' ParseJctTypeData), as the tank does; the per-pipe block follows the other spray's pipe count.
	''' </summary>
	Public Sub CopyJctTypeFrom(ByRef OtherJct As CJctCommon, Optional ByRef CopyLevel As Integer = 0)
		' Starting at position 2 skips the leading comma that BuildJctTypeData puts before its
		' first field.
		Dim IPos As Integer = 2
		Dim ErrFlag As Integer
		Dim SavedNumPipes As Integer

		If EXE_Mode Then On Error Resume Next
		' Only another spray junction can be copied; any other type returns without changing
		' anything.
		If OtherJct.JctType <> JunctionTypeEnum.SPRAY Then Exit Sub

		' Parse reads one triple per NumJctTypePipes, so the count is set to the other spray's
		' count to match what its Build wrote, then restored afterwards.
		SavedNumPipes = NumJctTypePipes
		NumJctTypePipes = OtherJct.JSpray.NumJctTypePipes
		ParseJctTypeData(OtherJct.JSpray.BuildJctTypeData(False), IPos, sepTypeEnum.SepTypeComma, False, JctTypeVerNum, ErrFlag)
		NumJctTypePipes = SavedNumPipes
	End Sub

End Class
