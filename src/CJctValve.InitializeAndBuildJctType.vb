' Sets a valve junction's steady-state, back-pressure, loss, constraint and transient fields to
' defaults. It checks that a transient's starting value agrees with the steady-state loss setting,
' and it renders transient data as tab-indented report text. It also serializes every field into
' one comma-separated record. InitializeJctType creates the CRawDataSet objects (transient,
' loss-multiplier and open-percent sets) that the other methods read. The Append order in
' BuildJctTypeData defines the record layout, so moving or inserting a field shifts every later
' field.
Option Strict Off
Option Explicit On

Imports System.Text
Imports System.Math
Imports Arrow8VBClasses
Imports VB = Microsoft.VisualBasic

Partial Class CJctValve
	
	
	''' <summary>
	''' Hands the type name, the pipe limit and a zero special condition back to the caller through
	''' the ByRef arguments, and clears LoadFlag to mark the element as not yet loaded.
	''' </summary>
	Public Sub InitializeJctType(ByRef JctName As String, ByRef MaxNumPipes As Integer, ByRef SpcCond As Integer)
		
		' In EXE mode a failing assignment is skipped and the remaining defaults are still
		' applied, so one bad field does not abort the whole reset.
		If EXE_Mode Then On Error Resume Next
		
		'Ninguno de los datos para el valor de elemento simple ha sido cargado
		LoadFlag = False
		
		' Short description of junction
		JctName = JctTypeName
		MaxNumPipes = mvarMaxNumPipes
		
		' Special condition initialization
		SpcCond = 0
		
		' Steady state data
		ExitType = 0
		' LossType selects the loss quantity. The transient check and the report below read 0 as
		' Cv, 7 as Kv and 1 as K factor, so this default makes K factor the initial basis.
		LossType = 1
		PressureType = PARAMETERDATA.PressureType
		PressureUnits = "None"
		FlowType = PARAMETERDATA.FlowType
		FlowUnits = "None"
		MaxGraphX = -1
		CurveFitType = 1
		' The count and the array are sized together. BuildJctTypeData writes NumCurveFitConsts
		' values from this array, so the array must hold indices 0 to NumCurveFitConsts - 1 (here
		' 0 to 4).
		NumCurveFitConsts = 5
		ReDim mvarCurveFitConstant(NumCurveFitConsts - 1)
		Dim I As Integer
		For I = 0 To NumCurveFitConsts - 1
			mvarCurveFitConstant(I) = 0
		Next 
		
		' Backpressure data
		BackPressureType = PARAMETERDATA.PressureType
		BackPressure = 0
		BackPressureUnits = "None"
		BackTemperature = 0
		BackTemperatureUnits = "None"
		RestrictedArea = 0
		RestrictedAreaUnits = "None"

		Darby3KLossType = -1
		EquivLengthLossType = -1

		LossValueUser = -1
		LossValueUser2 = -1
		LossValueUser3 = -1

		' Base Area information

		mvarBaseAreaType = 0
		mvarBaseAreaValue = 0
		mvarBaseAreaUnits = "None"
		mvarBaseAreaSqFt = 0
        
		SpecialLossType = 0
		CvKvFromTable = 0
		ValveSource = valveSourceEnum.valveSourceUser

        AddLossID = 0
        AddLossIndex = 0

		'Settings for the CvKCalsAdvancedValves
		IDUnits = "None"
		FD = 0
		FL = 0
		ID = 0
		RedPortType = 15 '  this is an invalid value for the reducer/expander - used to represent blank
		PortDia = 0
		InletAngle = 0
		OutletAngle = 0
		RedPortUnits = "None"
		AngleSame = True
		UseRedPortLoss = False

		XTUser = 0

		' A fresh data set with eight Y groups. YUnits is indexed from 1 here, so the eight unit
		' labels are groups 1 through 8. BuildJctTypeData later serializes the whole set in place.
		mvarLossMultipliers = New CRawDataSet
		With mvarLossMultipliers
			.ResetNumYGroups(8)
			.XUnits = "None"
			.YUnits(1) = "None"
			.YUnits(2) = "None"
			.YUnits(3) = "None"
			.YUnits(4) = "None"
			.YUnits(5) = "None"
			.YUnits(6) = "None"
			.YUnits(7) = "None"
			.YUnits(8) = "None"
		End With
		
		mvarLossMultiplierValue = 1
		mvarCdAMultiplierValue = 1
		
		' Open-percent data uses three Y groups. It is written near the end of the record, after
		' the transient section.
		mvarOpenPctInfo = New CRawDataSet
		With mvarOpenPctInfo
			.ResetNumYGroups(3)
			.XUnits = "None"
			.YUnits(1) = "None"
			.YUnits(2) = "None"
			.YUnits(3) = "None"
		End With
		
		' Constraint parameters
		mvarOptimizeFlag = 0
		' The optimize flag is cleared first, then the constraint list is reset. BuildJctTypeData
		' writes mvarNumConstraints names, starting at index 1.
		ClearConstraints()
		
		JctCostDBDesc = "NA"
		RefDensityType = refdensityEnum.NoCorrection
		RefDensityUserUnits = "None"
		
		Dim I_4 As Integer
		' Slot 0 holds the first transient or event and slot 1 the second; the report only uses
		' slot 1 when AbsoluteTime is 2 or 3. The X axis takes preferred unit 24, the same index
		' the consistency check uses to convert the start time from seconds, so X is time in the
		' user's units.
		For I_4 = 0 To 1
            mvarTransientData(I_4) = New CRawDataSet
            With mvarTransientData(I_4)
                .ResetNumYGroups(1)
                .XUnits = PARAMETERDATA.PreferredUnits(24)
                .YUnits(1) = "None"
            End With
            mvarEventParameter(I_4) = -1
            mvarEventOperator(I_4) = -1
            mvarEventValueUnits(I_4) = "None"
            mvarEventFirstLocation(I_4) = -1
            mvarEventFirstObject(I_4) = -1
            mvarEventSecondLocation(I_4) = -1
            mvarEventSecondObject(I_4) = -1
        Next
		
		PctDependentValues = 0
		TransientSpecialCondition = 0
		' A zero here means no repeat. The report treats -1, the value VB gives True, as "Repeat
		' data at end".
		mvarRepeatTransient(0) = 0
		mvarRepeatTransient(1) = 0
		AbsoluteTime = 0
		XtSource = 0
		
		' Initialize other junction attributes
		GroveFlexflowUsed = False
		JctHasPipeValues = False
		JctHasRestrictedArea = True
		JctHasConstraints = True
		JctHasEvents = True
		JctHasCostData = True
		JctSupportsSpecialCondition = True
		JctSupportsTransientData = True
		JctSupportsTransientDataInOutfile = False
		JctSupportsReferencePressure = False
		' These flags describe what this junction type supports. None of the other methods here
		' read them.
		JctDirectionalType = True
		NumTransientOutput = 0
		NumTransientDataTypes = 0
		
	End Sub
	
	Public Sub TransientUpdate()
		
	End Sub
	
	''' <summary>
	''' Returns True unless a mismatch is found, and fills ErrorMessage with a readable explanation.
	''' The early exits return True before ErrorMessage is touched, so the caller's string is left
	''' as it was.
	''' </summary>
	Public Function SteadyTransientConsistent(ByRef ParentObj As CJctCommon, ByRef ErrorMessage As String) As Boolean
		
		Dim SteadyValue As Single
		Dim InitialTransientValue As Single
		Dim FinalValue As Single
		
		Dim Inconsistent As Boolean
		Dim Time As Single
		
		SteadyTransientConsistent = True
		Inconsistent = False
		
		' Skips the check when the user loss value is negative or no transient points exist. VB's
		' Or evaluates both sides, so mvarTransientData(0) must already exist here.
		If mvarUserLossValue < 0 Or mvarTransientData(0).NumDataPoints = 0 Then Exit Function
		
		If Not ShowTransientFeatures Then Exit Function
		If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeSteady Then Exit Function
		
		ErrorMessage = ""
		' When the transient special condition is set, the function returns True with an empty
		' message and none of the checks below run.
		If TransientSpecialCondition = 0 Then
			' A special condition of 1 is reported as a closed valve. The expected steady value is
			' then 0 for Cv and Kv and -1 for K factor; the percent-mode message below names -1 as
			' closed for K. Both PctDependentValues branches produce the same result, and any
			' other LossType leaves the value at 0.
			If (ParentObj.SpecialCondition = 1) Then
				If PctDependentValues = 0 Then
					Select Case LossType
						Case 0, 7
							SteadyValue = 0
						Case 1
							SteadyValue = -1
					End Select
				Else
					Select Case LossType
						Case 0, 7
							SteadyValue = 0
						Case 1
							SteadyValue = -1
					End Select
				End If
			Else
				' In absolute mode the transient must start at the user loss value. In percent
				' mode it must start at 100 percent of steady state.
				If PctDependentValues = 0 Then
					SteadyValue = mvarUserLossValue
				Else
					SteadyValue = 100
				End If
			End If
			'
			'Determining Initial Transient Data Value vs. Simulation Time--------------------------
			Time = 0
			' Mode 0 is time-based, so the data is sampled at the simulation start time after
			' converting it from seconds to the data's time units. Event modes (1 and above) start
			' their own clock at the event, so the value at time 0 is used.
			Select Case AbsoluteTime
				Case 0
					Time = TransientControl.StartTimeSeconds * GetConversionFactor(24, "seconds", PARAMETERDATA.PreferredUnits(24))
					InitialTransientValue = mvarTransientData(0).GetInterpolatedValue(Time, 1, True, False, 0)
					
					If Not NearRealNumbers(SteadyValue, InitialTransientValue, 0.999) Then
						Inconsistent = True
					End If
				Case Is >= 1
					Time = 0
					InitialTransientValue = mvarTransientData(0).GetInterpolatedValue(Time, 1, True, False, 0)
					If Not NearRealNumbers(SteadyValue, InitialTransientValue, 0.999) Then
						Inconsistent = True
					End If
			End Select
			
			'Inconsistencies found--------------------------
			If Inconsistent Then
				' The message is built in two parts: the steady-state value or state, then the
				' initial transient value, each labelled Cv, Kv or K Factor according to LossType.
				If PctDependentValues = 0 Then
					If ParentObj.SpecialCondition = 1 Then
						ErrorMessage = "Steady-state valve state is closed."
					ElseIf LossType = 0 Then 
						ErrorMessage = "Steady-state Cv is " + FormatStandard(SteadyValue, True) + "."
					ElseIf LossType = 7 Then 
						ErrorMessage = "Steady-state Kv is " + FormatStandard(SteadyValue, True) + "."
					ElseIf LossType = 1 Then 
						ErrorMessage = "Steady-state K Factor is " + FormatStandard(SteadyValue, True) + "."
					End If
					
					If LossType = 0 Then 
						ErrorMessage = ErrorMessage + vbNewLine + "Initial transient Cv is " + FormatStandard(InitialTransientValue, True) + "."
					ElseIf LossType = 7 Then 
						ErrorMessage = ErrorMessage + vbNewLine + "Initial transient Kv is " + FormatStandard(InitialTransientValue, True) + "."
					ElseIf LossType = 1 Then 
						ErrorMessage = ErrorMessage + vbNewLine + "Initial transient K Factor is " + FormatStandard(InitialTransientValue, True) + "."
					End If
					
				Else
					If ParentObj.SpecialCondition = 1 Then
						ErrorMessage = "Steady-state valve state is closed."
						If LossType = 0 Then 
							ErrorMessage = ErrorMessage + vbNewLine + "Initial transient Cv percentage should be 0%."
						ElseIf LossType = 7 Then 
							ErrorMessage = ErrorMessage + vbNewLine + "Initial transient Kv percentage should be 0%."
						ElseIf LossType = 1 Then 
							ErrorMessage = ErrorMessage + vbNewLine + "Initial transient K Factor percentage should be set to -1 to represent a closed valve."
						End If
					Else
						If LossType = 0 Then 
							ErrorMessage = "Initial transient Cv percentage should be 100%, but is specified as " + FormatStandard(InitialTransientValue, True) + "%."
						ElseIf LossType = 7 Then 
							ErrorMessage = "Initial transient Kv percentage should be 100%, but is specified as " + FormatStandard(InitialTransientValue, True) + "%."
						ElseIf LossType = 1 Then 
							ErrorMessage = "Initial transient K Factor percentage should be 100%, but is specified as " + FormatStandard(InitialTransientValue, True) + "%."
						End If
					End If
				End If
				
				' The heading goes in front of the detail, so the detail lines built above follow
				' a blank line.
				ErrorMessage = "Inconsistent input." + vbNewLine + vbNewLine + ErrorMessage
				If AbsoluteTime = 0 Then
					Time = TransientControl.StartTimeSeconds * GetConversionFactor(24, "seconds", PARAMETERDATA.PreferredUnits(24))
					' A note is added only when the data's first time differs from a nonzero
					' simulation start. For example, a start of 5 with data beginning at 0
					' explains why an unexpected interpolated value was compared.
					If (Time <> mvarTransientData(0).XValue(1)) And (Time <> 0) Then
						ErrorMessage = ErrorMessage + vbNewLine + "Note: The junction transient start time (" + mvarTransientData(0).XValue(1).ToString + " " + PARAMETERDATA.PreferredUnits(24) + ") is different than simulation start time (" + Time.ToString + " " + PARAMETERDATA.PreferredUnits(24) + ")."
					End If
				End If
				'End of Determining Initial Transient Data Value vs. Simulation Time------------------
				'
				'Determing First Data if Repeated
			ElseIf RepeatTransient(0) Then
				' This branch hangs off "If Inconsistent" as an ElseIf, so the repeat checks run
				' only after the start value passed. At most one problem is reported per call. A
				' repeating transient must end at the value where it began.
				InitialTransientValue = mvarTransientData(0).YValue(1, 1)
				FinalValue = mvarTransientData(0).YValue(mvarTransientData(0).NumDataPoints, 1)
				If Not NearRealNumbers(InitialTransientValue, FinalValue, 0.999) Then
					Inconsistent = True
					ErrorMessage = "The first transient is specified to repeat, but the first and last data points are different."
					ErrorMessage = ErrorMessage + vbNewLine
					ErrorMessage = ErrorMessage + vbNewLine + "The first data point is " + FormatStandard(InitialTransientValue, True) + "."
					ErrorMessage = ErrorMessage + vbNewLine + "The last data point is " + FormatStandard(FinalValue, True) + "."
				End If
				'End of Determing First Data if Repeated-----------------------------------
				'
				'Determing Second Data if Repeated
			ElseIf RepeatTransient(1) And AbsoluteTime >= 2 Then 
				' The second slot is checked only in the dual-event modes (AbsoluteTime 2 or 3),
				' and only when the first slot is not set to repeat.
				InitialTransientValue = mvarTransientData(1).YValue(1, 1)
				FinalValue = mvarTransientData(1).YValue(mvarTransientData(1).NumDataPoints, 1)
				If Not NearRealNumbers(InitialTransientValue, FinalValue, 0.999) Then
					Inconsistent = True
					ErrorMessage = "The second transient is specified to repeat, but the first and last data points are different."
					ErrorMessage = ErrorMessage + vbNewLine
					ErrorMessage = ErrorMessage + vbNewLine + "The first data point is " + FormatStandard(InitialTransientValue, True) + "."
					ErrorMessage = ErrorMessage + vbNewLine + "The last data point is " + FormatStandard(FinalValue, True) + "."
				End If
			ElseIf PctDependentValues = 1 And ParentObj.SpecialCondition = 1 Then 
				' Reached when the start value matched the closed value (0 or -1). The combination
				' is still rejected because a percentage of a closed steady state has no base
				' value.
				Inconsistent = True
				ErrorMessage = "The valve is closed (using a Special Condition) and the transient is specified"
				ErrorMessage = ErrorMessage + " as a percentage of steady-state. Since the steady-state condition is closed"
				ErrorMessage = ErrorMessage + " the steady-state is undefined. This operation is not allowed."
				ErrorMessage = ErrorMessage + vbNewLine + vbNewLine
				ErrorMessage = ErrorMessage + "It is recommended that you change the transient to use Absolute Values."
			End If
			'End of Determing Second Data if Repeated---------------------------------------
			SteadyTransientConsistent = Not Inconsistent
			
		End If
		
	End Function
	
	''' <summary>
	''' Returns an empty string unless at least one slot's Y data varies. Otherwise the text holds
	''' one block per varying slot, with event details for event modes and a time/value table.
	''' </summary>
	Public Function GetTransientTextData() As String
		
		
		Dim EndIndex As Integer
		Dim I As Integer
		Dim J As Integer
		Dim StartIndex As Integer
		Dim Build As New System.Text.StringBuilder()
        
		If mvarTransientData(0).YDataVaries(1) Or mvarTransientData(1).YDataVaries(1) Then
			' The heading names the owning junction through JctObj(ParentJctIndex), so the parent
			' index must be valid before this is called.
			Build.Append(JctObj(ParentJctIndex).NumberAndName(True, 1, False) + " Transient Data:")
			
			If TransientSpecialCondition = 1 Then
				Build.Append(vbNewLine & vbTab & "Transient Special Condition set - transient data will be ignored")
			End If
			
			
			If PctDependentValues = 1 Then
				Build.Append(vbNewLine & vbTab & "Dependent values are a percent of steady-state values")
			End If
			
			
			StartIndex = 0
			EndIndex = 0
			
			' Only the dual-event modes 2 and 3 raise EndIndex to 1 and so include slot 1. Modes 0
			' and 1 print slot 0 alone.
			Select Case AbsoluteTime
				Case 0
					Build.Append(vbNewLine & vbTab & "Time Data")
				Case 1
					Build.Append(vbNewLine & vbTab & "Single Event Transient Data")
				Case 2
					Build.Append(vbNewLine & vbTab & "First Event of Cyclic Dual Event Transient Data")
					EndIndex = 1
				Case 3
					Build.Append(vbNewLine & vbTab & "First Event of Sequential Dual Event Transient Data")
					EndIndex = 1
			End Select
			For I = StartIndex To EndIndex
				' A slot whose Y data does not vary is skipped entirely, including its heading,
				' even in dual-event modes.
				If mvarTransientData(I).YDataVaries(1) Then
					If I = 1 Then
						Build.Append(vbNewLine)
						Select Case AbsoluteTime
							Case 2
								Build.Append(vbNewLine & vbTab & "Second Event of Cyclic Dual Event Transient Data")
							Case 3
								Build.Append(vbNewLine & vbTab & "Second Event of Sequential Dual Event Transient Data")
						End Select
					End If
					
					If AbsoluteTime >= 1 Then
						
						Build.Append(vbNewLine & vbTab & "Event Parameter: " & GetEventText(mvarEventParameter(I), False))
						' The parameter type sets the location layout: -1 means one pipe end, -2
						' means two pipe ends, and 1 to 3 mean a junction number. A location value
						' of 1 prints "inlet" and any other value prints "outlet".
						Select Case EventParameterType(mvarEventParameter(I))
							Case -1
								Build.Append(vbNewLine & vbTab & "Event Location: Pipe " & ToSTR(mvarEventFirstObject(I)))
								If mvarEventFirstLocation(I) = 1 Then
									Build.Append(" inlet")
								Else
									Build.Append(" outlet")
								End If
							Case -2
								Build.Append(vbNewLine & vbTab & "Event First Location: Pipe " & ToSTR(mvarEventFirstObject(I)))
								If mvarEventFirstLocation(I) = 1 Then
									Build.Append(" inlet")
								Else
									Build.Append(" outlet")
								End If
								Build.Append(vbNewLine & vbTab & "Event Second Location: Pipe " & ToSTR(mvarEventSecondObject(I)))
								If mvarEventSecondLocation(I) = 1 Then
									Build.Append(" inlet")
								Else
									Build.Append(" outlet")
								End If
							Case 1, 2, 3
								Build.Append(vbNewLine & vbTab & "Event Location: Junction " & ToSTR(mvarEventFirstObject(I)))
						End Select
						
						' For parameter 31 the operator field holds a multi-condition index
						' instead of a comparison. It is looked up under "M" plus three digits, so
						' operator 7 uses key "M007".
						If Not mvarEventParameter(I) = 31 Then
							Build.Append(vbNewLine & vbTab & "Event Criteria: ")
							Select Case mvarEventParameter(I)
								Case 0, 1, 2, 3, 4, 5, 6, 7, 11, 12, 13, 14, 15, 16, 17, 18, 19, 20, 21, 22, 23, 24, 25, 26, 27, 28, 29, 30, 31
									Build.Append(GetOperatorText(mvarEventOperator(I)) + " " + ToSTR(mvarEventValue(I)) + " " + mvarEventValueUnits(I))
								' For parameters 8 to 10 the operator field holds a valve state,
								' printed through GetValveStateText instead of as a comparison
								' against a value.
								Case 8, 9
									Build.Append(GetValveStateText(mvarEventOperator(I), False))
								Case 10
									Build.Append(GetValveStateText(mvarEventOperator(I), True))
							End Select
						Else
							Build.Append(GetMultiConditionEventInfo(TransientEventMultiConditionList.Item("M" + VB.Format(mvarEventOperator(I), "000")), 5, TransientEventSimpleList, TransientEventMultiConditionList))
						End If
					End If
					
					' The column heading follows LossType. A type other than 0, 7 or 1 gets no
					' heading, but its rows are still printed.
					If LossType = 0 Then
						Build.Append(vbNewLine & vbTab & "Time" & vbTab & "Cv")
					ElseIf LossType = 7 Then 
						Build.Append(vbNewLine & vbTab & "Time" & vbTab & "Kv")
					ElseIf LossType = 1 Then 
						Build.Append(vbNewLine & vbTab & "Time" & vbTab & "K")
					End If
					If PctDependentValues = 1 Then
						Build.Append(" " + AddParen("Percent of Steady Value", False))
					End If
					
					' Data points are numbered from 1, and each row is time, then the value from Y
					' group 1.
					For J = 1 To mvarTransientData(I).NumDataPoints
						Build.Append(vbNewLine & vbTab & ToSTR(mvarTransientData(I).XValue(J)) & vbTab & ToSTR(mvarTransientData(I).YValue(J, 1)))
					Next J
					
					If mvarRepeatTransient(I) = -1 Then
						Build.Append(vbNewLine & vbTab & "Repeat data at end")
					End If
				End If
			Next I
		End If
		
		GetTransientTextData = Build.ToString
		
	End Function
	
	
	''' <summary>
	''' Constraint names are kept 1-based. An index of 0 or one above mvarNumConstraints is ignored
	''' without any error.
	''' </summary>
	Public Sub RenameConstraint(ByRef Index As Integer, ByRef NewName As String)
		
		If (Index > 0) And (Index <= mvarNumConstraints) Then
			mvarConstraintName(Index) = NewName
		End If
		
	End Sub
	''' <summary>
	''' Every field is preceded by a comma, so the result starts with ",". With CustomJctDataOnly
	''' set, the constraint and transient sections are left out, so every later field sits at a
	''' different position than in the full record.
	''' </summary>
	Public Function BuildJctTypeData(Optional ByRef CustomJctDataOnly As Boolean = False) As String
		
		Dim I As Integer
		Dim Build As New System.Text.StringBuilder()
		
		' Turn off error checking in the EXE version
		' The DEBUG version will ignore this command
		If EXE_Mode Then On Error Resume Next
		
		Build.Append("")
		' Numbers pass through ToSTR and then CDecimalWrite. Unit strings are only trimmed, while
		' constraint names and the cost description go through RemoveFluidComma.
		Build.Append("," & CDecimalWrite(ToSTR(ExitType)))
		Build.Append("," & CDecimalWrite(ToSTR(LossType)))
		Build.Append("," & CDecimalWrite(ToSTR(PressureType)))
		Build.Append("," & PressureUnits.Trim)
		Build.Append("," & CDecimalWrite(ToSTR(FlowType)))
		Build.Append("," & FlowUnits.Trim)
		Build.Append("," & CDecimalWrite(ToSTR(MaxGraphX)))
		Build.Append("," & CDecimalWrite(ToSTR(CurveFitType)))
		' The count is written before the constants, so the number of values that follow is
		' carried in the record itself.
		Build.Append("," & CDecimalWrite(ToSTR(NumCurveFitConsts)))
		For I = 0 To NumCurveFitConsts - 1
			Build.Append("," & CDecimalWrite(ToSTR(mvarCurveFitConstant(I))))
		Next I
		
		Build.Append("," & CDecimalWrite(ToSTR(BackPressureType)))
		Build.Append("," & CDecimalWrite(ToSTR(BackPressure)))
		Build.Append("," & BackPressureUnits.Trim)
		Build.Append("," & CDecimalWrite(ToSTR(BackTemperature)))
		Build.Append("," & BackTemperatureUnits.Trim)
		
		Build.Append("," & CDecimalWrite(ToSTR(RestrictedArea)))
		Build.Append("," & RestrictedAreaUnits.Trim)
		Build.Append("," & CDecimalWrite(ToSTR(mvarUserLossValue)))
		Build.Append("," & CDecimalWrite(ToSTR(mvarBaseAreaType)))
		Build.Append("," & CDecimalWrite(ToSTR(mvarBaseAreaValue)))
		Build.Append("," & mvarBaseAreaUnits.Trim)
		Build.Append("," & CDecimalWrite(ToSTR(SpecialLossType)))
		Build.Append("," & CDecimalWrite(ToSTR(ValveSource)))
        Build.Append("," & CDecimalWrite(ToSTR(AddLossID)))
        ' The loss-multiplier set is embedded as its own serialized block at this position.
        Build.Append("," & mvarLossMultipliers.BuildDataSetData(True))

        If Not CustomJctDataOnly Then
            ' Constraint data
            Build.Append("," & CDecimalWrite(ToSTR(mvarOptimizeFlag)))
            ' As with the curve constants, the constraint count comes before the names it
            ' introduces.
            Build.Append("," & CDecimalWrite(ToSTR(mvarNumConstraints)))
            For I = 1 To mvarNumConstraints
                Build.Append("," & RemoveFluidComma(mvarConstraintName(I), "", True))
            Next I
            Build.Append("," & RemoveFluidComma(JctCostDBDesc, "", True)) 'used to be cost data string
        End If

        If Not CustomJctDataOnly Then
            ' Transient data
            Build.Append("," & CDecimalWrite(ToSTR(PctDependentValues)))
            Build.Append("," & CDecimalWrite(ToSTR(TransientSpecialCondition)))
            Build.Append("," & CDecimalWrite(ToSTR(mvarRepeatTransient(0))))
            Build.Append("," & CDecimalWrite(ToSTR(mvarRepeatTransient(1))))
            Build.Append("," & CDecimalWrite(ToSTR(AbsoluteTime)))
            ' Both event slots are written with eight fields each, whatever AbsoluteTime is, so
            ' the record length does not depend on the event mode.
            For I = 0 To 1
                Build.Append("," & CDecimalWrite(ToSTR(mvarEventParameter(I))))
                Build.Append("," & CDecimalWrite(ToSTR(mvarEventOperator(I))))
                Build.Append("," & CDecimalWrite(ToSTR(mvarEventValue(I))))
                Build.Append("," & mvarEventValueUnits(I).Trim)
                Build.Append("," & CDecimalWrite(ToSTR(mvarEventFirstLocation(I))))
                Build.Append("," & CDecimalWrite(ToSTR(mvarEventFirstObject(I))))
                Build.Append("," & CDecimalWrite(ToSTR(mvarEventSecondLocation(I))))
                Build.Append("," & CDecimalWrite(ToSTR(mvarEventSecondObject(I))))
            Next I
            ' Both transient data sets are always written, even when empty or unused.
            Build.Append("," & mvarTransientData(0).BuildDataSetData(True))
            Build.Append("," & mvarTransientData(1).BuildDataSetData(True))
        End If

        ' From here on, fields are written in both the full and the custom-only form.
        Build.Append("," & CDecimalWrite(ToSTR(CvKvFromTable)))
        Build.Append("," & CDecimalWrite(ToSTR(PctOpen)))
        Build.Append("," & mvarOpenPctInfo.BuildDataSetData(True))
        Build.Append("," & CDecimalWrite(ToSTR(FD)))
        Build.Append("," & CDecimalWrite(ToSTR(FL)))
        Build.Append("," & CDecimalWrite(ToSTR(ID)))
        Build.Append("," & IDUnits.Trim)
        Build.Append("," & CDecimalWrite(ToSTR(mvarXTUser)))
        Build.Append("," & CBooleanWrite(GroveFlexflowUsed))
        Build.Append("," & CBooleanWrite(UseRedPortLoss))
        Build.Append("," & CDecimalWrite(ToSTR(RedPortType)))
        Build.Append("," & CDecimalWrite(ToSTR(PortDia)))
        Build.Append("," & CDecimalWrite(ToSTR(InletAngle)))
        Build.Append("," & CDecimalWrite(ToSTR(OutletAngle)))
        Build.Append("," & RedPortUnits.Trim)
        Build.Append("," & CBooleanWrite(AngleSame))
        Build.Append("," & CDecimalWrite(ToSTR(RefDensityType)))
        Build.Append("," & CDecimalWrite(ToSTR(RefDensityUserValue)))
		Build.Append("," & RefDensityUserUnits.Trim)

        ' The three-K type, the second and third user loss values and the equivalent-length type
        ' are appended after the reference-density fields.
        Build.Append("," & CDecimalWrite(ToSTR(Darby3KLossType)))
        Build.Append("," & CDecimalWrite(ToSTR(mvarUserLossValue2)))
        Build.Append("," & CDecimalWrite(ToSTR(mvarUserLossValue3)))
        Build.Append("," & CDecimalWrite(ToSTR(EquivLengthLossType)))
        ' OpenPctProfile is written with ToSTR only, without the CDecimalWrite step the other
        ' numbers take.
        Build.Append("," & ToSTR(OpenPctProfile))
		Build.Append("," & CDecimalWrite(ToSTR(XtSource)))

		BuildJctTypeData = Build.ToString
		
	End Function
End Class
